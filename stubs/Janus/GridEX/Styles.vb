' Stand-in for the style and layout objects of Janus.Windows.GridEX (Janus GridEX control library):
' GridEXFormatStyle, GridEXControlStyle, EditorsControlStyle, GridEXLayout.
' The vendor's layout strings were lost with the forms' .resx files. A layout string of this
' stand-in is its own plain XML (written for a form from what its code needs), for example:
'   <Layout>
'     <DropDown Index="0" ValueMember="CurrencyID" DisplayMember="CurrencyNameE" />
'     <Column Key="IncomeNameT" DataMember="IncomeNameT" Caption="Name" Width="150" />
'     <Column Key="Typecur" DataMember="Typecur" Visible="False" DropDown="0" />
'     <Column Key="Pick" ColumnType="CheckBox" />
'   </Layout>
' Columns are the grid's RootTable columns in order (binding keeps them, as on a designed grid);
' a DropDown gives the value and display fields of the grid's DropDowns(Index), and a column's
' DropDown shows that drop-down's display text for its value. A column without DataMember is
' unbound (a value per data row, kept until the grid is rebound); ColumnType="CheckBox" shows it
' as a tick box. No layout string: nothing changes.
Imports System.Xml
Namespace Janus.Windows.GridEX

    Public Class GridEXFormatStyle
        Friend Changed As Action
        Private _backColor As Color = Color.Empty
        Private _foreColor As Color = Color.Empty

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value
                If Changed IsNot Nothing Then Changed()
            End Set
        End Property

        Public Property Blend As Single
        Public Property Appearance As Appearance
        Public Property BackColorGradient As Color
    End Class

    Public Class GridEXControlStyle
        Public Property ButtonAppearance As ButtonAppearance
        Public Property ControlColor As Color
        Public Property ControlTextColor As Color
        Public Property HoverBaseColor As Color
        Public Property ScrollBarColor As Color
    End Class

    Public Class EditorsControlStyle
        Public Property ButtonAppearance As ButtonAppearance
    End Class

    Public Class GridEXLayout
        Public Property LayoutString As String
        Public ReadOnly Property LayoutReferences As New Janus.Windows.Common.Layouts.JanusLayoutReferenceCollection

        ' Puts the layout's columns and drop-down fields on a grid (nothing without a layout string
        ' of the format above: the grid then takes its columns from the bound table).
        Friend Sub Apply(columns As GridEXColumnCollection, dropDowns As GridEXDropDownCollection)
            If String.IsNullOrEmpty(LayoutString) OrElse Not LayoutString.StartsWith("<Layout>") Then Return
            Dim doc As New XmlDocument
            doc.LoadXml(LayoutString)
            For Each d As XmlElement In doc.DocumentElement.SelectNodes("DropDown")
                Dim dd = dropDowns(CInt(d.GetAttribute("Index")))
                dd.ValueMember = d.GetAttribute("ValueMember")
                dd.DisplayMember = d.GetAttribute("DisplayMember")
            Next
            columns.Clear()
            For Each c As XmlElement In doc.DocumentElement.SelectNodes("Column")
                Dim col As New GridEXColumn(c.GetAttribute("Key"), c.GetAttribute("DataMember"), c.GetAttribute("Caption"))
                col.Visible = c.GetAttribute("Visible") <> "False"
                If c.HasAttribute("Width") Then col.Width = CInt(c.GetAttribute("Width"))
                If c.HasAttribute("DropDown") Then col.DropDown = dropDowns(CInt(c.GetAttribute("DropDown")))
                If c.HasAttribute("ColumnType") Then col.ColumnType = CType([Enum].Parse(GetType(ColumnType), c.GetAttribute("ColumnType")), ColumnType)
                col.InLayout = True
                columns.AddColumn(col)
            Next
            columns.FromLayout = True
        End Sub
    End Class

End Namespace
