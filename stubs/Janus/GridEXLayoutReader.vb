' Stand-in for the Janus Systems GridEX control library (Janus.Windows.GridEX): reads the layout
' text the forms' resources hold for each grid. The text is this stand-in's own XML:
'   <GridEXLayout>
'     <RootTable Caption="..." Retrieve="True">            Retrieve: also show the bound fields no column names
'       <Column Key="K" DataMember="Field" Caption="..." Visible="False" Width="80" EditType="NoEdit"
'               ColumnType="CheckBox" Format="dd/MM/yyyy" Align="Far" DropDown="ddKey"
'               ButtonStyle="ButtonCell" ButtonText="..." Selectable="False" Aggregate="Sum"
'               Type="System.Decimal">                          Type: the values of an unbound column
'         <Item Value="2" Type="System.Int32" Text="ASC" />   a value list item (no Value: DBNull)
'       </Column>
'       <Sort Column="K" Order="Descending" />
'     </RootTable>
'     <DropDown Key="ddKey" ValueMember="Field" DisplayMember="Field"> columns as above </DropDown>
'   </GridEXLayout>
Imports System.Globalization
Imports System.Xml.Linq

Namespace Janus.Windows.GridEX

    Friend NotInheritable Class GridEXLayoutReader

        Private Sub New()
        End Sub

        Public Shared Sub Load(grid As GridEX, text As String)
            If String.IsNullOrWhiteSpace(text) Then Return
            Dim x = XElement.Parse(text)
            Dim root = x.Element("RootTable")
            If root IsNot Nothing Then ReadTable(root, grid.RootTable)
            For Each d In x.Elements("DropDown")
                Dim dd = grid.DropDowns(CStr(d.Attribute("Key")))
                dd.ValueMember = CStr(d.Attribute("ValueMember"))
                dd.DisplayMember = CStr(d.Attribute("DisplayMember"))
                ReadTable(d, dd.RootTable)
            Next
            Dim b = x.Attribute("AllowAddNew")
            If b IsNot Nothing Then grid.AllowAddNew = If(CBool(b), InheritableBoolean.True, InheritableBoolean.False)
            b = x.Attribute("AllowDelete")
            If b IsNot Nothing Then grid.AllowDelete = If(CBool(b), InheritableBoolean.True, InheritableBoolean.False)
        End Sub

        Private Shared Sub ReadTable(e As XElement, table As GridEXTable)
            If e.Attribute("Key") IsNot Nothing Then table.Key = CStr(e.Attribute("Key"))
            If e.Attribute("Caption") IsNot Nothing Then table.Caption = CStr(e.Attribute("Caption"))
            Dim columns = e.Elements("Column").ToList()
            If columns.Count > 0 Then
                table.FromLayout = True
                table.RetrieveStructure = e.Attribute("Retrieve") IsNot Nothing AndAlso CBool(e.Attribute("Retrieve"))
            End If
            For Each c In columns
                Dim key = CStr(c.Attribute("Key"))
                Dim col = table.Columns.Find(key)
                If col Is Nothing Then col = table.Columns.Add(key)
                If c.Attribute("DataMember") IsNot Nothing Then col.DataMember = CStr(c.Attribute("DataMember"))
                col.Caption = If(CStr(c.Attribute("Caption")), key)
                If c.Attribute("Visible") IsNot Nothing Then col.Visible = CBool(c.Attribute("Visible"))
                If c.Attribute("Width") IsNot Nothing Then col.Width = CInt(c.Attribute("Width"))
                If c.Attribute("EditType") IsNot Nothing Then col.EditType = ParseEnum(Of EditType)(c, "EditType")
                If c.Attribute("ColumnType") IsNot Nothing Then col.ColumnType = ParseEnum(Of ColumnType)(c, "ColumnType")
                If c.Attribute("Align") IsNot Nothing Then col.TextAlignment = ParseEnum(Of TextAlignment)(c, "Align")
                If c.Attribute("ButtonStyle") IsNot Nothing Then col.ButtonStyle = ParseEnum(Of ButtonStyle)(c, "ButtonStyle")
                If c.Attribute("Aggregate") IsNot Nothing Then col.AggregateFunction = ParseEnum(Of AggregateFunction)(c, "Aggregate")
                If c.Attribute("Selectable") IsNot Nothing Then col.Selectable = CBool(c.Attribute("Selectable"))
                col.FormatString = CStr(c.Attribute("Format"))
                col.DropDown = CStr(c.Attribute("DropDown"))
                col.ButtonText = CStr(c.Attribute("ButtonText"))
                If c.Attribute("Type") IsNot Nothing Then col.ValueType = Type.GetType(CStr(c.Attribute("Type")), True)
                For Each i In c.Elements("Item")
                    Dim v As Object = DBNull.Value
                    If i.Attribute("Value") IsNot Nothing Then
                        Dim t = Type.GetType(If(CStr(i.Attribute("Type")), "System.String"))
                        v = Convert.ChangeType(CStr(i.Attribute("Value")), t, CultureInfo.InvariantCulture)
                    End If
                    col.ValueList.Add(v, CStr(i.Attribute("Text")))
                Next
            Next
            For Each s In e.Elements("Sort")
                table.SortKeys.Add(CStr(s.Attribute("Column")), If(CStr(s.Attribute("Order")) = "Descending", SortOrder.Descending, SortOrder.Ascending))
            Next
        End Sub

        Private Shared Function ParseEnum(Of T As Structure)(e As XElement, name As String) As T
            Return DirectCast([Enum].Parse(GetType(T), CStr(e.Attribute(name)), True), T)
        End Function
    End Class

End Namespace
