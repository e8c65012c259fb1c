Imports Microsoft.VisualBasic

Module mFileHandling
    ''' <summary>
    ''' Tries the DAO engines newest first (12.0, 3.6, 3.5) and returns Nothing if none can be
    ''' created.
    ''' </summary>
    Public Function GetDBEngineObject(Optional ByVal blnWarningIfFailed As Boolean = True) As Object
        Dim intJOEcounter As Integer
        Dim objDBEngine As Object

        'Microsoft DAO 3.6 Object Library - dao360.dll      - Access 97
        'Microsoft DAO 3.6 Object Library - dao360.dll      - Access 2000, 2002
        'Microsoft DAO 3.6 Object Library - dao360.dll      - Access 2003
        'Microsoft DAO 3.6 Object Library - dao360.dll      - ACCESS 2007
        'Microsoft DAO 12.0 Object Library - dao12.dll     - ACCESS 2007
        'Microsoft Office 12.0 Access database Engine(_ Object Library - ACE.dll _ACCESS 2007   

        'attempt to login to DAO
        'JOE Jet Object Engine
        Do While intJOEcounter < 5

            On Error Resume Next

            'ACCESS 2007
            objDBEngine = fncCreateObject("DAO.DBEngine.120")

            Err.Clear()
            If objDBEngine Is Nothing Then
                'DAO & JET 4
                On Error Resume Next

                objDBEngine = fncCreateObject("DAO.DBEngine.36")
                Err.Clear()
                If objDBEngine Is Nothing Then
                    'DAO & JET 3.5
                    On Error Resume Next

                    objDBEngine = fncCreateObject("DAO.DBEngine.35")
                    Err.Clear()
                End If
            End If
            Err.Clear()
            ' A second pass through the chain happens only when the first found no engine; after
            ' that the loop always exits.
            If intJOEcounter = 0 And objDBEngine Is Nothing Then
                intJOEcounter = intJOEcounter + 1
            Else
                Exit Do
            End If
        Loop

        ' The warning is optional so callers can probe for DAO silently.
        If blnWarningIfFailed Then
            If objDBEngine Is Nothing Then
                MsgBox("Problem with Data Access Libraries! Either they are corrupted or not installed!", MsgBoxStyle.Critical, "OLAP Statistics and Reporting for SharePoint")
            End If
        End If

        Return objDBEngine
    End Function

End Module
