''' <summary>
''' Builds the database's components that the tables alone do not give: the relations between the
''' main tables (families, children, their bookings and templates, classes and sessions) and the
''' indexes on the columns the program looks those records up by. Components already there are
''' left as they are.
''' </summary>
Public Class frmCreateDBComponents

    Private Sub frmCreateDBComponents_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each relation In {({"FamiliesChildren", "Families", "Children", "FamilyGuid", "FamilyGuid"}),
                              ({"ChildrenAccountTransactions", "Children", "AccountTransactions", "ChildrenGuid", "ChildGuid"}),
                              ({"ChildrenBookingsTemplate", "Children", "BookingsTemplate", "ChildrenGuid", "ChildGuid"}),
                              ({"ClassificationsSessions", "Classifications", "Sessions", "ClassificationsGuid", "ClassGuid"})}
            clbComponents.Items.Add(New CheckBoxViewItem With {
                .Text = $"Relation {relation(1)} - {relation(2)}",
                .Item = New Action(Sub() gblDBConnector.CreateRelation(relation(0), relation(1), relation(2), relation(3), relation(4)))}, True)
        Next
        For Each index In {({"Sessions", "SessionsGuid"}), ({"Sessions", "ClassGuid"}), ({"Classifications", "ClassificationsGuid"}),
                           ({"BookingsTemplate", "ChildGuid"}), ({"AccountTransactions", "EntryGuid"}), ({"AccountTransactions", "YearWeek"})}
            clbComponents.Items.Add(New CheckBoxViewItem With {
                .Text = $"Index {index(0)}.{index(1)}",
                .Item = New Action(Sub() gblDBConnector.AddIndex(index(1), index(1), index(0), False))}, True)
        Next
    End Sub

    Private Sub btnBuild_Click(sender As Object, e As EventArgs) Handles btnBuild.Click
        btnBuild.Enabled = False
        lstLog.Items.Clear()
        For Each component As CheckBoxViewItem In clbComponents.CheckedItems
            Try
                DirectCast(component.Item, Action)()
                lstLog.Items.Add($"{component.Text}: built.")
            Catch ex As Exception
                lstLog.Items.Add($"{component.Text}: failed. {ex.Message}")
            End Try
            Application.DoEvents()
        Next
        btnBuild.Enabled = True
    End Sub

End Class
