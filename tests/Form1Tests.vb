''' <summary>
''' Each test fills the Customers table with customers of its own, then works through Form1 as AppMain starts it.
''' </summary>
Public Class Form1Tests

    Shared Sub New()
        ' Runs AppMain's private data-source setup by reflection, so tests can build Form1
        ' directly without starting the application.
        GetType(ComboSample.AppMain).GetMethod("SetDataSources", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
    End Sub

    Private Shared Sub AddCustomers(ByVal ParamArray lastNames As String())
        Using connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("StrataFrameSample").ConnectionString & ";Database=StrataFrameSample")
            connection.Open()
            ' RESTART IDENTITY lets new keys follow argument order, so a listing by key gives the
            ' names as passed.
            Call New NpgsqlCommand("TRUNCATE Customers RESTART IDENTITY", connection).ExecuteNonQuery()
            For Each lastName In lastNames
                Dim insert As New NpgsqlCommand("INSERT INTO Customers (cust_LastName) VALUES (@lastName)", connection)
                insert.Parameters.AddWithValue("lastName", lastName)
                insert.ExecuteNonQuery()
            Next
        End Using
    End Sub

    Private Shared Function ShowForm1(ByVal ParamArray lastNames As String()) As ComboSample.Form1
        AddCustomers(lastNames)
        Dim form As New ComboSample.Form1
        form.Show()
        ' Processes pending messages so each control is created, filling its list and binding,
        ' before the test reads it.
        Application.DoEvents()
        Return form
    End Function

    <Fact>
    Public Sub StartOpensForm1AndKeepsRunning()
        AddCustomers("Smith")
        Dim start As New ProcessStartInfo("mono", IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ComboSample.exe")) With {.UseShellExecute = False, .RedirectStandardError = True}
        Using program = Process.Start(start)
            ' False after five seconds means the program is still running with its form open.
            Assert.False(program.WaitForExit(5000))
            program.Kill()
            ' Any unhandled error reported on standard error fails the test.
            Assert.Equal("", program.StandardError.ReadToEnd())
        End Using
    End Sub

    <Fact>
    Public Sub ComboBox1ListsTheCustomersByKeyAndShowsTheFirst()
        Using form = ShowForm1("Smith", "Jones", "Taylor")
            Dim combo As ComboBox = form.Controls("ComboBox1")
            Assert.Equal({"Smith", "Jones", "Taylor"}, combo.Items.Cast(Of Object).Select(Function(item) combo.GetItemText(item)))
            Assert.Equal("Smith", combo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ComboBox2ShowsTheLastNameOnlyWhenItIsInItsList()
        ' ComboBox2 shows the bound last name only when its list holds it, so a Jones customer
        ' leaves it blank.
        Using form = ShowForm1("Smith")
            Assert.Equal("Smith", form.Controls("ComboBox2").Text)
        End Using
        Using form = ShowForm1("Jones")
            Assert.Equal("", form.Controls("ComboBox2").Text)
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingANameEditsTheCustomerAndTheOtherComboFollows()
        Using form = ShowForm1("Smith", "Jones", "Taylor")
            Dim combo1 As ComboBox = form.Controls("ComboBox1")
            Dim combo2 As ComboBox = form.Controls("ComboBox2")
            ' Each combo is enabled only if its business object was editing when the combo was
            ' created.
            Assert.True(combo1.Enabled And combo2.Enabled)
            ' The choice is written to cust_LastName at once, and the field change makes every
            ' bound control reread it, moving ComboBox2.
            combo1.SelectedIndex = combo1.FindStringExact("Taylor")
            Assert.Equal("Taylor", CType(form.PrimaryBusinessObject, ComboSample.CustomersBO).cust_LastName)
            Assert.Equal("Taylor", combo2.Text)
            ' Writing works from either combo through the shared field.
            combo2.SelectedIndex = combo2.FindStringExact("Smith")
            Assert.Equal("Smith", combo1.Text)
            combo1.SelectedIndex = combo1.FindStringExact("Jones")
            ' Jones reaches the customer, but ComboBox2 has no such item and goes blank.
            Assert.Equal({"Jones", ""}, {CType(form.PrimaryBusinessObject, ComboSample.CustomersBO).cust_LastName, combo2.Text})
        End Using
    End Sub
End Class
