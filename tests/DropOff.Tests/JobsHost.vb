Imports System.IO
Imports System.Windows.Forms
Imports Xunit

''' <summary>Opening the screen (D1), help (D14) and choosing the customer at the POS (D17), as the POS starts them.</summary>
Public Class JobsHost
    Private Shared Function Carriers(ByVal f As FormDropOff) As String()
        Return Find(Of GroupBox)(f, "gbCarrier").Controls.OfType(Of RadioButton).Where(Function(b) b.Visible).Select(Function(b) b.Text).OrderBy(Function(t) t).ToArray
    End Function

    ''' <summary>D1: the POS launches the screen for its current customer; it shows the seeded carriers (receiving-only ones when receiving) and package types, and hands the customer back.</summary>
    <Fact>
    Public Sub D1_LaunchShowsTheSeededCarriers()
        NewDataFolder()
        Dim dropOff, receiving, types As String()
        Assert.Equal(3, Dialogs.Launch(3, Sub(f)
                                              dropOff = Carriers(f)
                                              Find(Of RadioButton)(f, "radReceiving").Checked = True
                                              receiving = Carriers(f)
                                              types = Find(Of ComboBox)(f, "cmbReceivedPackageType").Items.Cast(Of ComboItems).Select(Function(i) i.Code).ToArray
                                          End Sub))
        Assert.Equal({"DHL", "FedEx", "Puro lator", "UPS"}, dropOff)
        Assert.Equal({"DHL", "FedEx", "Other", "Puro lator", "UPS"}, receiving)
        Assert.Equal({"Package", "Envelope", "COD"}, types)
    End Sub

    ''' <summary>D14: Help and About ask the POS for their topics.</summary>
    <Fact>
    Public Sub D14_HelpAndAboutAskThePOSForTheirTopics()
        NewDataFolder()
        Dialogs.Launch(2, Sub(f)
                              Dim help As ToolStripMenuItem = Find(Of MenuStrip)(f, "MenuStrip1").Items("HelpToolStripMenuItem")
                              help.DropDownItems("ReSourceHelpToolStripMenuItem").PerformClick()
                              help.DropDownItems("AboutToolStripMenuItem").PerformClick()
                          End Sub)
        Assert.Equal({"Web", "About"}, File.ReadAllLines(Path.Combine(ReSourcePOS.POSData.Folder, "Help.txt")))
    End Sub

    ''' <summary>D17: Select Customer opens the POS lookup and shows the chosen customer; a cancelled lookup clears it, a right click brings it back, and the POS gets it on return.</summary>
    <Fact>
    Public Sub D17_TheCustomerIsChosenFromThePOS()
        NewDataFolder()
        Dim onScreen As New List(Of String)
        Dim pressed = Sub(f As FormDropOff, button As MouseButtons)
                          Mouse(Find(Of Button)(f, "btnSelectCust"), "OnMouseUp", button)
                          onScreen.Add(Find(Of TextBox)(f, "txtCustName").Text & " " & Find(Of TextBox)(f, "txtCustPhone").Text)
                      End Sub
        Assert.Equal(3, Dialogs.Launch(2, Sub(f)
                                              pressed(f, MouseButtons.Left)
                                              pressed(f, MouseButtons.Left)
                                              pressed(f, MouseButtons.Right)
                                          End Sub,
                                       Sub(lookup)
                                           Find(Of ListView)(lookup, "lstCustomers").Items(1).Selected = True
                                           Click(lookup, "btnOK")
                                       End Sub,
                                       Sub(lookup) Click(lookup, "btnCancel")))
        Assert.Equal({"Smith Plumbing (217) 555-0102", " ", "Smith Plumbing (217) 555-0102"}, onScreen)
    End Sub
End Class
