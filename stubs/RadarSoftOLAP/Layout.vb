' Stand-in for RadarSoft's OLAP layout types (dimensions, hierarchies, measures and axes of a grid or
' chart), with only the members the statistics tool's frmMain uses. It is a stand-in, written from the
' tool's calls: each grid or chart keeps its own copy of the cube's structure and its own axes.

Namespace RadarSoft.WinForms

    ''' <summary>
    ''' The hierarchies placed on the rows and on the columns, in order, and where the visible
    ''' measures go. A chart's categories are its rows and its series its columns.
    ''' </summary>
    Public Class TAxesLayout
        Public ReadOnly RowAxis As New List(Of THierarchy)
        Public ReadOnly ColumnAxis As New List(Of THierarchy)
        Public MeasurePosition As Common.TMeasurePosition
    End Class

    Public Class TDimensions
        Inherits List(Of TDimension)

        ''' <summary>The first hierarchy of that name in any dimension, or Nothing.</summary>
        Public Function FindHierarchyByDisplayName(ByVal strDisplayName As String) As THierarchy
            For Each objDimension As TDimension In Me
                For Each objHierarchy As THierarchy In objDimension.Hierarchies
                    If objHierarchy.DisplayName = strDisplayName Then Return objHierarchy
                Next
            Next
            Return Nothing
        End Function
    End Class

    Public Class TDimension
        Public ReadOnly DisplayName As String
        Public ReadOnly Hierarchies As New List(Of THierarchy)
        Public ReadOnly Grid As TOLAPControl

        Friend Sub New(ByVal strDisplayName As String, ByVal objGrid As TOLAPControl)
            DisplayName = strDisplayName
            Grid = objGrid
        End Sub
    End Class

    Public Class THierarchy
        Friend ReadOnly CubeHierarchy As TCubeHierarchy
        Private ReadOnly objGrid As TOLAPControl

        Friend Sub New(ByVal objCubeHierarchy As TCubeHierarchy, ByVal objOwner As TOLAPControl)
            CubeHierarchy = objCubeHierarchy
            objGrid = objOwner
        End Sub

        Public ReadOnly Property DisplayName As String
            Get
                Return CubeHierarchy.DisplayName
            End Get
        End Property

        ''' <summary>Visible while on the rows or the columns, None otherwise.</summary>
        Public ReadOnly Property State As Common.THierarchyState
            Get
                If objGrid.AxesLayout.RowAxis.Contains(Me) Or objGrid.AxesLayout.ColumnAxis.Contains(Me) Then Return Common.THierarchyState.Visible
                Return Common.THierarchyState.None
            End Get
        End Property
    End Class

    Public Class TMeasures
        Inherits List(Of TMeasure)

        Public Function FindByDisplayName(ByVal strDisplayName As String) As TMeasure
            Return Find(Function(objMeasure) objMeasure.DisplayName = strDisplayName)
        End Function
    End Class

    Public Class TMeasure
        Friend ReadOnly CubeMeasure As TCubeMeasure
        Public ReadOnly Grid As TOLAPControl
        Private blnVisible As Boolean

        Friend Sub New(ByVal objCubeMeasure As TCubeMeasure, ByVal objGrid As TOLAPControl)
            CubeMeasure = objCubeMeasure
            Grid = objGrid
        End Sub

        Public ReadOnly Property DisplayName As String
            Get
                Return CubeMeasure.DisplayName
            End Get
        End Property

        ''' <summary>A visible measure has its figures in the table.</summary>
        Public Property Visible As Boolean
            Get
                Return blnVisible
            End Get
            Set(ByVal value As Boolean)
                If value = blnVisible Then Exit Property
                blnVisible = value
                Grid.LayoutChanged()
            End Set
        End Property

        ''' <summary>A measure is in use while it is visible.</summary>
        Public ReadOnly Property IsActive As Boolean
            Get
                Return blnVisible
            End Get
        End Property
    End Class

End Namespace
