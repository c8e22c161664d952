' Stand-in for DevExpress.XtraCharts (commercial, not available here): the series, diagram, axis,
' option and palette types that FormChart and FormMain use. Settings are only kept; ChartControl.vb
' draws the series plainly.
Namespace DevExpress.XtraCharts

#Region "列挙型"
    ''' <summary>
    ''' The 2D views come first (0-8), then the 3D ones (9-14). FormChart stores its own constants
    ''' 10 and 20 in a ViewType field; neither is a 2D view, so they fall to Case Else there.
    ''' </summary>
    Public Enum ViewType
        Area
        Bar
        FullStackedBar
        FullStackedSplineArea
        Pie
        RadarLine
        Spline
        StackedBar
        StackedSplineArea
        FullStackedBar3D
        FullStackedSplineArea3D
        Pie3D
        Spline3D
        StackedBar3D
        StackedSplineArea3D
    End Enum

    Public Enum ScaleType
        Qualitative
        Numerical
    End Enum

    Public Enum PointView
        Values
        ArgumentAndValues
        SeriesNameAndValues
    End Enum

    Public Enum NumericFormat
        General
        Currency
        Percent
    End Enum
#End Region

#Region "設定の入れ物"
    Public Class NumericOptions
        Public Property Format As NumericFormat = NumericFormat.General
        Public Property Precision As Integer = 2

        ''' <summary>
        ''' Value as text. Percent shows Share (the part of the whole) when one is given.
        ''' </summary>
        Public Function FormatValue(ByVal Value As Double, ByVal Share As Double) As String
            Select Case Format
                Case NumericFormat.Currency : Return Value.ToString("C" & Precision)
                Case NumericFormat.Percent
                    If Not Double.IsNaN(Share) Then Return Share.ToString("P" & Precision)
                    Return Value.ToString("N" & Precision)
                Case Else : Return Value.ToString("N" & Precision)
            End Select
        End Function
    End Class

    Public Class PointOptions
        Public Property PointView As PointView = PointView.Values
        Public Property ValueNumericOptions As New NumericOptions
    End Class

    Public Class SeriesLabel
        Public Property Antialiasing As Boolean
    End Class

    Public Class AxisLabel
        Public Property Antialiasing As Boolean
        Public Property Angle As Integer
    End Class

    Public Class Axis
        Public Property Label As New AxisLabel
        Public Property NumericOptions As New NumericOptions
    End Class

    Public Class Legend
        Friend Owner As System.Windows.Forms.Control
        Private mVisible As Boolean = True

        ''' <summary>Showing or hiding the legend repaints the chart.</summary>
        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property
    End Class
#End Region

#Region "ダイアグラム"
    ''' <summary>
    ''' ChartControl.Diagram: the kind follows the view of the first series. Pie views have no
    ''' axes and get a plain Diagram.
    ''' </summary>
    Public Class Diagram
    End Class

    Public Class XYDiagram
        Inherits Diagram
        Public Property AxisX As New Axis
        Public Property AxisY As New Axis
        Public Property EnableZooming As Boolean
    End Class

    Public Class XYDiagram3D
        Inherits Diagram
        Public Property AxisX As New Axis
        Public Property AxisY As New Axis
    End Class

    Public Class RadarDiagram
        Inherits Diagram
        Public Property AxisX As New Axis
        Public Property AxisY As New Axis
    End Class
#End Region

#Region "シリーズ"
    Public Class Series
        Friend Owner As ChartControl
        Private mView As ViewType = ViewType.Bar

        Public Property Name As String = ""
        Public Property DataSource As Object
        Public Property ArgumentScaleType As ScaleType = ScaleType.Qualitative
        Public Property ArgumentDataMember As String = ""
        Public Property ValueScaleType As ScaleType = ScaleType.Numerical
        Public ReadOnly Property ValueDataMembers As New List(Of String)
        Public ReadOnly Property PointOptions As New PointOptions
        Public ReadOnly Property Label As New SeriesLabel

        Public ReadOnly Property View As ViewType
            Get
                Return mView
            End Get
        End Property

        Public Sub ChangeView(ByVal NewView As ViewType)
            mView = NewView
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub

        ''' <summary>
        ''' The points: (argument text, value) read from the DataTable rows through
        ''' ArgumentDataMember and the first of ValueDataMembers.
        ''' </summary>
        Public Function Points() As List(Of KeyValuePair(Of String, Double))
            ' DevExpress keeps Points as a stored collection of point objects; this stub builds a
            ' new list from DataSource on each call and keeps nothing between calls.
            Dim lst As New List(Of KeyValuePair(Of String, Double))
            Dim tbl As DataTable = TryCast(DataSource, DataTable)
            ' Only a DataTable is read here. Any other DataSource, such as a DataView or a list,
            ' gives no points in this stub, although DevExpress binds those as well.
            If tbl Is Nothing OrElse ValueDataMembers.Count = 0 Then Return lst
            For Each row As DataRow In tbl.Rows
                Dim arg As String = ""
                If ArgumentDataMember <> "" AndAlso Not IsDBNull(row(ArgumentDataMember)) Then arg = row(ArgumentDataMember).ToString()
                Dim val As Double = 0
                ' Only the first value member is read, and a DBNull value becomes a point at 0.
                If Not IsDBNull(row(ValueDataMembers(0))) Then val = CDbl(row(ValueDataMembers(0)))
                lst.Add(New KeyValuePair(Of String, Double)(arg, val))
            Next
            Return lst
        End Function
    End Class

    Public Class SeriesCollection
        Inherits System.Collections.ObjectModel.Collection(Of Series)
        Private ReadOnly mOwner As ChartControl

        Friend Sub New(ByVal Owner As ChartControl)
            mOwner = Owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Series)
            item.Owner = mOwner
            MyBase.InsertItem(index, item)
            mOwner.Invalidate()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As Series)
            item.Owner = mOwner
            MyBase.SetItem(index, item)
            mOwner.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            mOwner.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            mOwner.Invalidate()
        End Sub
    End Class
#End Region

#Region "パレット"
    Public Class Palette
        Public ReadOnly Property Name As String

        Public Sub New(ByVal PaletteName As String)
            Name = PaletteName
        End Sub
    End Class

    Public NotInheritable Class Palettes
        Public Shared ReadOnly Apex As New Palette("Apex")
        Public Shared ReadOnly Aspect As New Palette("Aspect")
        Public Shared ReadOnly BlackAndWhite As New Palette("Black and White")
        Public Shared ReadOnly Chameleon As New Palette("Chameleon")
        Public Shared ReadOnly Civic As New Palette("Civic")
        Public Shared ReadOnly Concourse As New Palette("Concourse")
        Public Shared ReadOnly Equity As New Palette("Equity")
        Public Shared ReadOnly Flow As New Palette("Flow")
        Public Shared ReadOnly Foundry As New Palette("Foundry")
        Public Shared ReadOnly Grayscale As New Palette("Grayscale")
        Public Shared ReadOnly InAFog As New Palette("In A Fog")
        Public Shared ReadOnly Median As New Palette("Median")
        Public Shared ReadOnly Metro As New Palette("Metro")
        Public Shared ReadOnly Mixed As New Palette("Mixed")
        Public Shared ReadOnly [Module] As New Palette("Module")
        Public Shared ReadOnly NatureColors As New Palette("Nature Colors")
        Public Shared ReadOnly NorthernLights As New Palette("Northern Lights")
        Public Shared ReadOnly Office As New Palette("Office")
        Public Shared ReadOnly Opulent As New Palette("Opulent")
        Public Shared ReadOnly Oriel As New Palette("Oriel")
        Public Shared ReadOnly Origin As New Palette("Origin")
        Public Shared ReadOnly Paper As New Palette("Paper")
        Public Shared ReadOnly PastelKit As New Palette("Pastel Kit")
        Public Shared ReadOnly Solstice As New Palette("Solstice")
        Public Shared ReadOnly Technic As New Palette("Technic")
        Public Shared ReadOnly TerracottaPie As New Palette("Terracotta Pie")
        Public Shared ReadOnly TheTrees As New Palette("The Trees")
        Public Shared ReadOnly Trek As New Palette("Trek")
        Public Shared ReadOnly Urban As New Palette("Urban")
        Public Shared ReadOnly Verve As New Palette("Verve")

        Private Sub New()
        End Sub
    End Class
#End Region

End Namespace
