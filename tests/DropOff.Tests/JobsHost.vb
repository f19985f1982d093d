Imports System.Windows.Forms
Imports Xunit

Public Class JobsHost
    ''' <summary>D1: the POS launches the screen for its current customer; it shows the seeded carriers and package types and hands the customer back.</summary>
    <Fact>
    Public Sub D1_LaunchShowsTheSeededCarriers()
        NewDataFolder()
        Dim carriers, types As String()
        Assert.Equal(3, Dialogs.Launch(3, Sub(f)
                                              carriers = Find(Of GroupBox)(f, "gbCarrier").Controls.OfType(Of RadioButton).Select(Function(b) b.Text).OrderBy(Function(t) t).ToArray
                                              types = Find(Of ComboBox)(f, "cmbReceivedPackageType").Items.Cast(Of ComboItems).Select(Function(i) i.Code).ToArray
                                          End Sub))
        Assert.Equal({"DHL", "FedEx", "Other", "Puro lator", "UPS"}, carriers)
        Assert.Equal({"Package", "Envelope", "COD"}, types)
    End Sub
End Class
