Imports MicroFour.StrataFrame.Business

''' <summary>
''' Wraps the Customers table in a business object. FillTop100 loads up to the first 100 rows by
''' key, and cust_LastName reads and writes that field of the current row, which is the first row
''' loaded.
''' </summary>
Public Class CustomersBO
    Inherits BusinessLayer

    Public Sub New()
    End Sub

    Public Sub New(ByVal container As IContainer)
        MyBase.New(container)
    End Sub

    ''' <summary>
    ''' Fills the business object with the first 100 customers, by key.
    ''' </summary>
    Public Sub FillTop100()
        ' If there are fewer than 100 customers, fewer rows are loaded.
        FillDataTable("SELECT * FROM Customers ORDER BY cust_pk OFFSET 0 ROWS FETCH NEXT 100 ROWS ONLY")
    End Sub

    Public Property cust_LastName() As String
        Get
            Return CurrentRow("cust_LastName")
        End Get
        Set(ByVal value As String)
            CurrentRow("cust_LastName") = value
        End Set
    End Property
End Class
