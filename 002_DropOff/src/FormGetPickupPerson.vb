Imports ReSource.Communication
Imports ReSourceForms.BaseForms

''' <summary>
''' Asks who collected a package and when. After Use returns True, PickerUpper and PickUpDate hold
''' the entered values.
''' </summary>
Public Class FormGetPickupPerson
    Inherits ReSourceForms.BaseForms.BaseSelectForm
    Private customer As ReSourcePOS.CustInfoCls = New ReSourcePOS.CustInfoClsClass
    Private _pickerUpper As String
    Private _pickUpDate As Date

    Public Property PickerUpper() As String
        Get
            Return _pickerUpper
        End Get
        Set(ByVal value As String)
            _pickerUpper = value
        End Set
    End Property

    Public Property PickUpDate() As Date
        Get
            Return _pickUpDate
        End Get
        Set(ByVal value As Date)
            _pickUpDate = value
        End Set
    End Property

    ''' <summary>
    ''' The name box starts with the customer's TopName, so staff only edit it when someone else
    ''' collects.
    ''' </summary>
    Public Sub New(ByVal custID As Integer)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        ' Load the customer's information
        customer.Load(custID, 1)
        ' Make the already known name of the person picking up the package accessible to the user for change if necessary
        txtPickerUpper.Text = customer.TopName
    End Sub

    Private Sub FormGetPickupPerson_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' MaxDate is load time plus 15 minutes, so a form opened at 10:00 accepts times up to
        ' 10:15 but no later.
        Try
            'Set default value to now.  
            dtPickedUp.Value = Date.Now
            ' Do not allow future dates
            dtPickedUp.MaxDate = Date.Now.AddMinutes(15)
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodInfo.GetCurrentMethod)
        End Try
    End Sub

    Protected Overrides Function Use() As Boolean
        Dim success As Boolean = True
        Try
            ' An empty name returns False and leaves both properties unchanged.
            If txtPickerUpper.Text.Length > 0 Then
                PickUpDate = dtPickedUp.Value
                PickerUpper = txtPickerUpper.Text
            Else
                BasePOSForm.POSMessageBox("Enter the name of the person who is picking up the package(s).", "Who is picking up package?", MessageBoxButtons.OK, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                success = False
                SelectNextControl(ActiveControl, True, True, True, True)
            End If
        Catch ex As Exception
            ErrorHandler.ShowError(ex, System.Reflection.MethodInfo.GetCurrentMethod)
            success = False
        End Try
        Return success
    End Function
End Class
