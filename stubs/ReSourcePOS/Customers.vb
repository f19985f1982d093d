' Stand-in for the POS program: its customers, read from Customers.txt and Mailboxes.txt in the
' POSData folder, and its customer lookup dialog.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Windows.Forms

Public Class MBBoxCls
    Public Property Number As String = ""
    Public Property eNotifyOfMailAddress As String = ""
    ''' <summary>1 = notify by email.</summary>
    Public Property eNotifyOfMailOption As Integer
End Class

Public Class CustInfoCls
    Public Property FullName As String = ""
    Public Property Company As String = ""
    Public Property TopName As String = ""
    Public Property TopNameFull As String = ""
    Public Property BillToAddress As New AddressCls
    Public Property PhysicalAddress As New AddressCls
    Public Property PreferredContact As Integer
    ''' <summary>The customer's mailboxes (MBBoxCls), 1-based.</summary>
    Public Property MBBoxCol As New Collection

    ''' <summary>Loads the customer with this number; an unknown number leaves every value empty.</summary>
    Public Sub Load(CustID As Object, Mode As Integer)
        Dim row As Dictionary(Of String, String) = POSData.ReadTable("Customers.txt").FirstOrDefault(Function(r) Val(r("ID")) = Val(CustID))
        If row Is Nothing Then row = New Dictionary(Of String, String)
        Dim field = Function(name As String) If(row.ContainsKey(name), row(name), "")
        FullName = Trim(field("FirstName") & " " & field("LastName"))
        Company = field("Company")
        ' The account's top line is its company when it has one, else the person.
        TopName = If(Company <> "", Company, FullName)
        TopNameFull = If(Company <> "" AndAlso FullName <> "", Company & " - " & FullName, TopName)
        BillToAddress = New AddressCls With {.Name = FullName, .Phone = field("Phone"), .Email = field("BillToEmail")}
        PhysicalAddress = New AddressCls With {.Name = FullName, .Phone = field("Phone"), .Email = field("PhysicalEmail")}
        PreferredContact = Val(field("PreferredContact"))
        MBBoxCol = New Collection
        If row.Count = 0 Then Return
        For Each box In POSData.ReadTable("Mailboxes.txt").Where(Function(b) Val(b("CustomerID")) = Val(CustID))
            MBBoxCol.Add(New MBBoxCls With {.Number = box("Number"), .eNotifyOfMailOption = Val(box("NotifyOption")), .eNotifyOfMailAddress = box("NotifyAddress")})
        Next
    End Sub
End Class

Public Class CustInfoClsClass
    Inherits CustInfoCls
End Class

Public Class ProductLookupCLS
    ''' <summary>The POS lookup; DropOff asks for customers only: a modal list of Customers.txt. Returns the chosen customer's number as text, "0" when cancelled.</summary>
    Public Function NewCustomerLookup(LookupType As Integer, Title As String, SearchText As String, Options As Integer, Filter As String) As String
        Using dialog As New Form With {.Text = Title & " Lookup", .Width = 560, .Height = 360, .StartPosition = FormStartPosition.CenterScreen, .MinimizeBox = False, .MaximizeBox = False},
              list As New ListView With {.Name = "lstCustomers", .View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False, .Dock = DockStyle.Fill},
              buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft},
              cancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .DialogResult = DialogResult.Cancel},
              ok As New Button With {.Name = "btnOK", .Text = "OK", .DialogResult = DialogResult.OK}
            For Each column As String In {"Number", "Name", "Company", "Phone"}
                list.Columns.Add(column, 130)
            Next
            For Each row In POSData.ReadTable("Customers.txt")
                list.Items.Add(New ListViewItem({row("ID"), Trim(row("FirstName") & " " & row("LastName")), row("Company"), row("Phone")}))
            Next
            AddHandler list.DoubleClick, Sub() dialog.DialogResult = DialogResult.OK
            buttons.Controls.AddRange({cancel, ok})
            dialog.Controls.AddRange({list, buttons})
            dialog.AcceptButton = ok
            dialog.CancelButton = cancel
            If dialog.ShowDialog() = DialogResult.OK AndAlso list.SelectedItems.Count = 1 Then Return list.SelectedItems(0).Text
            Return "0"
        End Using
    End Function
End Class
