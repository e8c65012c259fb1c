''' <summary>
''' Plain holder of three public strings: name, URL and GUID.
''' </summary>
Public Class cField

    Public sName As String
    Public sURL As String
    Public GUID As String

End Class
