' Gathers a recipient address, message body, output folder and date range, and derives a CSV file
' name from the store name and dates. Load seeds the dates with the previous month, the folder
' with the desktop and the message with default text, then builds the name. Every later date
' change rebuilds it. Use validates the address and message and returns False when either fails.
' The results are read back through the Email, MessageText and FullFileName properties.
Imports ReSource.Communication.ErrorHandler
Imports ReSourceForms.BaseForms.Base_Form
Imports ReSourceForms.BaseForms.BasePOSForm
Imports ReSource.Common
Imports ReSource.Communication
Imports System.Reflection

Public Class FormGetFedExInfo

#Region " Variables "

    ''' <summary>
    ''' Must be set before Load runs, because CreateFileName in Load puts it at the front of the
    ''' file name.
    ''' </summary>
    Private _storeName As String
    Private fileName As String
    Private filePath As String
    Private message As String

    Public ReadOnly Property Email() As String
        Get
            Return txtEmail.Text
        End Get
    End Property

    ''' <summary>
    ''' Joins the chosen folder and the generated name with a backslash, so it changes whenever
    ''' either label is refreshed.
    ''' </summary>
    Public ReadOnly Property FullFileName() As String
        Get
            Return filePath & "\" & fileName
        End Get
    End Property

    Public ReadOnly Property MessageText() As String
        Get
            Return txtMessage.Text
        End Get
    End Property

    Public Property StoreName() As String
        Get
            Return _storeName
        End Get
        Set(ByVal Value As String)
            _storeName = Value
        End Set
    End Property

#End Region

#Region " Form Event Handlers "

    Private Sub FormGetFedExInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Handlers are detached while both dates are seeded, so setting dtStart cannot snap dtEnd
        ' or rebuild the name halfway through setup.
        RemoveHandler MyBase.dtEnd.ValueChanged, AddressOf date_ValueChanged
        RemoveHandler MyBase.dtStart.ValueChanged, AddressOf date_ValueChanged
        MyBase.dtStart.Value = DateFunctions.FirstPreviousMonth
        MyBase.dtEnd.Value = DateFunctions.EndPreviousMonth
        AddHandler MyBase.dtEnd.ValueChanged, AddressOf date_ValueChanged
        AddHandler MyBase.dtStart.ValueChanged, AddressOf date_ValueChanged

        filePath = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        Me.lblFileLocation.Text = filePath

        RemoveHandler txtMessage.Enter, AddressOf SelectAllText
        RemoveHandler txtEmail.Enter, AddressOf SelectAllText

        RemoveSelectAllOnFocus(Me.txtMessage)
        RemoveSelectAllOnFocus(Me.txtEmail)

        ' Runs after the dates are seeded, so the first name reflects the previous month.
        CreateFileName()

        ' Kept in a field so txtMessage_Leave can restore this default text.
        message = "The attached file contains the DropOff information recorded at this store for the dates specified."
        Me.txtMessage.Text = message
    End Sub

    Private Sub btnGetFileLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetFileLocation.Click
        Try
            Dim frmGetFolder As New FolderBrowserDialog
            frmGetFolder.SelectedPath = Me.filePath
            frmGetFolder.ShowNewFolderButton = True
            If frmGetFolder.ShowDialog() = DialogResult.OK Then
                Me.filePath = frmGetFolder.SelectedPath
                Me.lblFileLocation.Text = filePath
                ' Only the folder changes here, and the file name is simply redisplayed.
                Me.lblFileName.Text = Me.fileName
            End If
        Catch ex As Exception
            ShowError(ex, MethodBase.GetCurrentMethod)
        End Try
    End Sub

#End Region

#Region " Methods "

    Private Sub CreateFileName()
        Try
            ' For StoreName "Main", this gives "Main DropOff History - <start> to <end>.csv", with
            ' both dates in MM-dd-yy form.
            fileName = Me.StoreName & " DropOff History - " _
                & dtStart.Value.ToString("MM-dd-yy") & " to " & dtEnd.Value.ToString("MM-dd-yy") & ".csv"
            Me.lblFileName.Text = fileName
        Catch ex As Exception
            ShowError(ex, MethodBase.GetCurrentMethod)
        End Try
    End Sub

    Private Sub date_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtEnd.ValueChanged, dtStart.ValueChanged
        Try
            CreateFileName()
            ' Only a start change snaps the end to that month's end. The assignment raises this
            ' handler again, which rebuilds the name with the new end date.
            If CType(sender, DateTimePicker).Equals(dtStart) Then
                MyBase.dtEnd.Value = DateFunctions.EndMonth(MyBase.dtStart.Value)
            End If
        Catch ex As Exception
            ShowError(ex, MethodBase.GetCurrentMethod)
        End Try
    End Sub

    Protected Overrides Function Use() As Boolean
        Dim result As Boolean = True
        Dim validationMessage As String = ""

        Try
            ' Both checks add to one message, separated by CR LF, so the user sees every problem
            ' at once.
            If Not ReSource.Communication.Email.IsValidEmail(txtEmail.Text) Then
                validationMessage = "Must enter a valid email address" & Chr(13) & Chr(10)
            End If
            If txtMessage.Text.Trim.Length < 1 Then
                validationMessage &= "Must enter a message for the email body"
            End If
            If validationMessage.Length > 0 Then
                POSMessageBox(validationMessage, "Please enter required information", _
                    MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                result = False
                ' Focus goes to the address first when it is invalid, otherwise to the message
                ' box.
                If Not ReSource.Communication.Email.IsValidEmail(txtEmail.Text) Then
                    txtEmail.Focus()
                Else : txtMessage.Focus()
                End If

            End If
        Catch ex As Exception
            ShowError(ex, MethodBase.GetCurrentMethod)
            result = False
        End Try
        Return result
    End Function

    Private Sub txtMessage_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMessage.Leave
        ' A blank or whitespace-only message is put back to the default when the box loses focus.
        If txtMessage.Text.Trim.Length = 0 Then
            txtMessage.Text = message
        End If
    End Sub

#End Region

End Class
