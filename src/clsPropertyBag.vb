Imports System.ComponentModel

''' <summary>
''' Settings object meant for a PropertyGrid. Each public property with Category and Description
''' attributes becomes a grid row, and every property only reads and writes its matching field.
''' Because those fields are public, code can also change a setting without going through the
''' property.
''' </summary>
<DefaultProperty("Report Title"), Description("Application Properties")> Public Class clsPropertyBag
    Enum UnitDistance
        Feet
        Meters
    End Enum
    Enum UnitIllumination
        FootCandle
        Lux
    End Enum
    Enum CdTableStyle
        Original_Coords
        Original_Not_Formatted
        TypeC_Coordinates
        TypeB_Coordinates
    End Enum

    ''' <summary>
    ''' Backing field of CandelaTableStyle; it is public, so it is the same value the grid shows and
    ''' edits.
    ''' </summary>
    Public CdSystem As CdTableStyle
    Public _AddPageBreaks As Boolean

    ''' <summary>
    ''' Backing fields for the color properties below. A Color field that is never assigned holds
    ''' Color.Empty.
    ''' </summary>
    Public _GridLine As Color
    Public _Border As Color
    Public _TopGrad As Color
    Public _BottomGrad As Color
    Public _TopGradWin As Color
    Public _BottomGradWin As Color
    Public _TitleColor As Color
    Public _LegendColor As Color
    Public _DataText As Color

    Public _ColoredTables As Boolean

    Public _Keywords_Test As Boolean
    Public _Keywords_CharMisc As Boolean

    Private _DefColor_Color As Boolean
    Private _DefColor_BW As Boolean
    Public _CdPageBreak As Boolean

    ''' <summary>
    ''' Backing field of ReportStyleSheet. When picked in the grid it holds only a file name without
    ''' a folder, as listed by StylesList.
    ''' </summary>
    Public StyleFile As String

    ''' <summary>
    ''' The DefaultValue attribute only tells the grid when to draw the value as changed and when to
    ''' offer Reset. It does not set the field's starting value, which stays False until assigned.
    ''' </summary>
    <Category("Advanced"), Browsable(True), [ReadOnly](False), Bindable(False), _
      DefaultValue(False), DesignOnly(False), _
      Description("Write the Cd Table on a new page.")> Public Property CdTableOnNewPage() As Boolean
        Get
            Return _CdPageBreak
        End Get
        Set(ByVal Value As Boolean)
            _CdPageBreak = Value
        End Set
    End Property

    ''' <summary>
    ''' An enum-typed property is shown by the grid as a dropdown of the four CdTableStyle names.
    ''' </summary>
    <Category("Advanced"), Browsable(True), [ReadOnly](False), Bindable(False), _
      DefaultValue("Original_Coords"), DesignOnly(False), _
      Description("Define appearance and coordinate type of reported candela table.")> Public Property CandelaTableStyle() As clsPropertyBag.CdTableStyle
        Get
            Return CdSystem
        End Get
        Set(ByVal Value As clsPropertyBag.CdTableStyle)
            CdSystem = Value
        End Set
    End Property

    <Category("Advanced"), Browsable(True), [ReadOnly](False), Bindable(False), _
  DefaultValue("True"), DesignOnly(False), _
  Description("Cd/LU Table: Use colored beam/field data.")> Public Property ColoredDataTables() As Boolean
        Get
            Return _ColoredTables
        End Get
        Set(ByVal Value As Boolean)
            _ColoredTables = Value
        End Set
    End Property


    <Category("Advanced"), Browsable(True), [ReadOnly](False), Bindable(False), _
      DefaultValue("True"), DesignOnly(False), _
      Description("Apply page breaks in the report.")> Public Property AddPageBreaks() As Boolean
        Get
            Return _AddPageBreaks
        End Get
        Set(ByVal Value As Boolean)
            _AddPageBreaks = Value
        End Set
    End Property

    <Category("Included Keywords"), Browsable(True), [ReadOnly](False), Bindable(False), _
  DefaultValue("True"), DesignOnly(False), _
  Description("Include keywords are specific test info.(if available)")> Public Property TestRelated() As Boolean
        Get
            Return _Keywords_Test
        End Get
        Set(ByVal Value As Boolean)
            _Keywords_Test = Value
        End Set
    End Property

    <Category("Included Keywords"), Browsable(True), [ReadOnly](False), Bindable(False), _
  DefaultValue("True"), DesignOnly(False), _
  Description("Include keywords are specific charactoristic info and misc info.(if available)")> Public Property Char_MiscRelated() As Boolean
        Get
            Return _Keywords_CharMisc
        End Get
        Set(ByVal Value As Boolean)
            _Keywords_CharMisc = Value
        End Set
    End Property

    ''' <summary>
    ''' StylesList turns this string into a dropdown of style sheet names. Because StylesList
    ''' declares the list exclusive, the grid lets the user pick from it but not type a free name.
    ''' </summary>
    <TypeConverter(GetType(StylesList)), Category("Report Colors and Styles"), _
  DefaultValue(""), _
  Description("Select a style sheet to apply to reports. This file defines all visual properties for the generated reports.")> _
    Public Property ReportStyleSheet() As String
        Get
            Return StyleFile
        End Get
        Set(ByVal Value As String)
            StyleFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Color-typed properties get the grid's built-in color picker, and the chosen value is stored
    ''' unchanged in the backing field.
    ''' </summary>
    <Category("Report Colors and Styles"), Browsable(True), [ReadOnly](False), Bindable(False), _
  DefaultValue("0"), DesignOnly(False), _
  Description("Color of the grid line on a plot(a light color works best).")> Public Property PlotGridLineColor() As System.Drawing.Color
        Get
            Return _GridLine
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _GridLine = Value
        End Set
    End Property

    <Category("Report Colors and Styles"), Browsable(True), [ReadOnly](False), Bindable(False), _
  DefaultValue("0"), DesignOnly(False), _
  Description("Color the thin line around a plot.")> Public Property BorderColor() As System.Drawing.Color
        Get
            Return _Border
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _Border = Value
        End Set
    End Property


    <Category("Report Colors and Styles"), Browsable(True), [ReadOnly](False), Bindable(False), _
  DefaultValue("0"), DesignOnly(False), _
  Description("Plot background color gradient starting at the top of a plot.")> Public Property Background_TopColor() As System.Drawing.Color
        Get
            Return _TopGrad
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _TopGrad = Value
        End Set
    End Property

    <Category("Report Colors and Styles"), Browsable(True), [ReadOnly](False), Bindable(False), _
  DefaultValue("0"), DesignOnly(False), _
  Description("Plot background color gradient starting at the bottom of a plot.")> Public Property Background_BottomColor() As System.Drawing.Color
        Get
            Return _BottomGrad
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _BottomGrad = Value
        End Set
    End Property


    <Category("Report Colors and Styles"), Browsable(True), [ReadOnly](False), Bindable(False), _
  DefaultValue("0"), DesignOnly(False), _
  Description("Grid window background color gradient starting at the top of a plot.")> Public Property GridWin_TopColor() As System.Drawing.Color
        Get
            Return _TopGradWin
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _TopGradWin = Value
        End Set
    End Property

    <Category("Report Colors and Styles"), Browsable(True), [ReadOnly](False), Bindable(False), _
  DefaultValue("0"), DesignOnly(False), _
  Description("Grid window background color gradient starting at the bottom of a plot.")> Public Property GridWin_BottomColor() As System.Drawing.Color
        Get
            Return _BottomGradWin
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _BottomGradWin = Value
        End Set
    End Property

    <Category("Report Colors and Styles"), Browsable(True), [ReadOnly](False), Bindable(False), _
  DefaultValue("0"), DesignOnly(False), _
  Description("Color of the plot title.")> Public Property TextColor_Title() As System.Drawing.Color
        Get
            Return _TitleColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _TitleColor = Value
        End Set
    End Property

    <Category("Report Colors and Styles"), Browsable(True), [ReadOnly](False), Bindable(False), _
  DefaultValue("0"), DesignOnly(False), _
  Description("Color of the plot bottom legend.")> Public Property TextColor_Legend() As System.Drawing.Color
        Get
            Return _LegendColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _LegendColor = Value
        End Set
    End Property

    <Category("Report Colors and Styles"), Browsable(True), [ReadOnly](False), Bindable(False), _
DefaultValue("0"), DesignOnly(False), _
Description("Color of the plot data and other text.")> Public Property TextColor_Data() As System.Drawing.Color
        Get
            Return _DataText
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _DataText = Value
        End Set
    End Property
End Class

''' <summary>
''' Converter that supplies the list of style sheet files offered for ReportStyleSheet.
''' </summary>
Public Class StylesList : Inherits System.ComponentModel.StringConverter
    ''' <summary>
    ''' Builds the list from the .css files in jConfigPath each time the grid asks for standard
    ''' values, so files added while the program runs appear the next time the dropdown opens.
    ''' </summary>
    Overloads Overrides Function GetStandardValues(ByVal context As _
        System.ComponentModel.ITypeDescriptorContext) As _
        System.ComponentModel.TypeConverter.StandardValuesCollection
        Dim Files() As String
        Dim dataFile As String
        Dim cnt, cnt2 As Integer
        ' cnt is still 0 here, so sList starts as a one-element array holding Nothing. If the
        ' folder cannot be read, the Catch keeps that array and the dropdown shows a single blank
        ' entry. With three .css files, cnt becomes 3 and ReDim gives indexes 0 to 2.
        Dim sList(cnt) As String

        Try

            cnt = System.IO.Directory.GetFiles(jConfigPath, "*.css").Length
            ReDim sList(cnt - 1)
            Files = System.IO.Directory.GetFiles(jConfigPath, "*.css")
            For Each dataFile In Files

                ' Only the file name is kept, so code that opens the chosen sheet has to combine
                ' it with jConfigPath itself.
                sList(cnt2) = System.IO.Path.GetFileName(dataFile)
                cnt2 = cnt2 + 1
            Next dataFile

        Catch ex As Exception
        End Try
        Return New StandardValuesCollection(sList)
    End Function
    ''' <summary>
    ''' Returning True makes the grid show a dropdown built from GetStandardValues.
    ''' </summary>
    Overloads Overrides Function GetStandardValuesSupported(ByVal context _
       As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Returning True restricts entry to the listed values.
    ''' </summary>
    Overloads Overrides Function GetStandardValuesExclusive(ByVal context _
       As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function
End Class
