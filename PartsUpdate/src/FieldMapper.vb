' Wraps one target field of an update run as a row of controls: an update checkbox, a
' source-column combo and a default-value control, exposed through properties and three events the
' host listens to. The host sets FieldCount, calls Addfield for each source column, then calls
' InitSource to fill the column list. It calls InitDefault with a style number to fill the
' defaults list, and some styles read from SQL Server over the connection handed in through
' Connection. Choosing a column or a non-blank default ticks the update box, and DefaultEntry
' hands back the chosen default with any description removed.
Imports System.Data.SqlClient

Public Class FieldMapper
    Private mConnection As SqlConnection ' To hold connection we use to populate Default combo
    Private mstrSQLString As String
    Private bRequired As Boolean
    ''' <summary>
    ''' Source column names, sized by FieldCount, filled by Addfield at position currentField and
    ''' read back by InitSource.
    ''' </summary>
    Dim mstrsFields() As String
    Dim miFieldCnt As Integer = 0
    Dim currentField As Integer = 0
    Private defaultStyle As String = "combo"
    Private bDefRequired As Boolean = False
    Private bBlanksOK As Boolean = False
    ''' <summary>
    ''' Remembers the defType last passed to InitDefault so PrepDefault knows whether the shown
    ''' default may carry a " : description" suffix to strip.
    ''' </summary>
    Private defTypeUsed As Integer = 0

    Public Event chkUpdate_Clicked(UpdateStatus As Boolean)
    Public Event Default_Changed(DefaultValue As String)
    Public Event Column_Changed(ColumnName As String)

    Public Property FieldCount() As Integer
        Get
            Return miFieldCnt
        End Get
        Set(ByVal value As Integer)
            miFieldCnt = value
            ' ReDim without Preserve discards names already added and makes value+1 slots, so
            ' FieldCount = 3 gives indices 0 to 3. currentField is not reset, so set FieldCount
            ' once before the first Addfield.
            ReDim mstrsFields(miFieldCnt)
        End Set
    End Property

    Sub Addfield(ByVal FieldString As String)
        ' There is no bounds check: a call made after FieldCount + 1 names have been stored throws
        ' IndexOutOfRangeException.
        mstrsFields(currentField) = FieldString
        currentField += 1
    End Sub

    Public Sub InitSource()
        Dim I As Integer

        ' The blank first entry lets the user pick no column, and it shifts every field one place
        ' down the list, which ColumnNumber reflects.
        cboSource.Items.Add("")
        ' The loop runs to miFieldCnt inclusive, matching the ReDim bound.
        For I = 0 To miFieldCnt
            cboSource.Items.Add(mstrsFields(I))
        Next
    End Sub

    Public Property FieldName() As String
        Get
            Return chkUpdate.Text
        End Get
        Set(ByVal value As String)
            chkUpdate.Text = value
        End Set
    End Property

    Public Property UpdateIt() As Boolean
        Get
            Return chkUpdate.Checked
        End Get
        Set(ByVal value As Boolean)
            chkUpdate.Checked = value
        End Set
    End Property

    Public Property BlanksOK() As Boolean
        Get
            Return bBlanksOK
        End Get
        Set(ByVal value As Boolean)
            bBlanksOK = value
            ' Blank handling is shown to the user only through this label's visibility.
            lblBlanksOK.Visible = bBlanksOK
        End Set
    End Property

    Public Property Required() As Boolean
        Get
            Return bRequired
        End Get
        Set(ByVal value As Boolean)
            bRequired = value
            If value Then
                ' set the checkbox to on and show it in red
                chkUpdate.Checked = True
                chkUpdate.ForeColor = Color.Red
            Else
                ' Turning Required off re-enables the box and restores the normal text colour;
                ' turning it on leaves Enabled as it was.
                chkUpdate.Enabled = True
                chkUpdate.ForeColor = SystemColors.ControlText
            End If
        End Set
    End Property

    Public Property DefRequired() As Boolean
        Get
            Return bDefRequired
        End Get
        Set(ByVal value As Boolean)
            bDefRequired = value
            ' Passed straight through so the default control applies the rule itself.
            cboDefault.DefRequired = value
        End Set
    End Property

    Public Property HasDefault() As Boolean
        ' sets and reads the visibility of the default field
        Get
            Return cboDefault.Visible
        End Get
        Set(ByVal value As Boolean)
            cboDefault.Visible = value
        End Set
    End Property

    Public WriteOnly Property Connection() As SqlConnection
        Set(ByVal value As SqlConnection)
            mConnection = value
        End Set
    End Property

    Public Property Source() As String
        Get
            Return cboSource.Text
        End Get
        Set(value As String)
            cboSource.SelectedItem = value
        End Set
    End Property

    Public ReadOnly Property ColumnNumber() As String
        Get
            ' After InitSource the first field reports "1", the leading blank "0", and no
            ' selection "-1".
            Return CStr(cboSource.SelectedIndex)
        End Get
    End Property

    Public Property DefaultEntry() As String
        Get
            Return PrepDefault()
        End Get
        Set(value As String)
            cboDefault.DefaultValue = value
        End Set
    End Property

    Private Function PrepDefault() As String
        ' Function to format the displayed default value into the default for 
        ' the database, typrequest removes description from the value before
        ' populating the database.  This is where typrequest pulls it back out.
        ' Split and return ID if necessary
        If defTypeUsed = 3 Or defTypeUsed = 4 Or defTypeUsed = 5 Or defTypeUsed = 6 Then
            ' Styles 3 to 6 list entries as "code : description", and PrepDefault returns the code
            ' alone for them.
            Dim idx As Integer = cboDefault.DefaultValue.IndexOf(":")
            If idx = -1 Or idx = 0 Then
                Return cboDefault.DefaultValue
            Else
                ' For "A100 : Cash", idx is 5 and Substring(0, 4) gives "A100", dropping the space
                ' before the colon. A value with no colon, or one that starts with it, is returned
                ' unchanged.
                Return cboDefault.DefaultValue.Substring(0, idx - 1)
            End If
        Else
            Return cboDefault.DefaultValue
        End If
    End Function

    Public Sub FillDefault()
        ' The connection is opened here and is closed and disposed after the Try, whether or not
        ' the query failed.
        mConnection.Open()
        Try
            Dim Cmd As New SqlCommand(mstrSQLString, mConnection)
            Dim dr As SqlDataReader = Cmd.ExecuteReader
            cboDefault.cboDefault.Items.Clear()
            Do While dr.Read
                ' Each row must have a column named DefaultValue; the list is sorted only after
                ' all rows are loaded.
                cboDefault.cboDefault.Items.Add(dr.Item("DefaultValue"))
            Loop
            cboDefault.cboDefault.Sorted = True
            Cmd.Dispose()
            dr.Close()
        Catch
            ' Errors are logged through LAS and flagged in bErrors rather than rethrown, leaving
            ' whatever items were loaded before the failure.
            LAS("WriteLine", "Error in PopItemCode" & vbCrLf & Err.Number & vbCrLf & Err.Description)
            bErrors = True
        End Try
        mConnection.Close()
        mConnection.Dispose()
    End Sub

    Public Sub ResetSource()
        cboSource.Items.Clear()
    End Sub

    Public Sub AddSource(ByVal SourceItem As String)
        cboSource.Items.Add(SourceItem)
    End Sub

    Private Sub chkUpdate_Click(sender As Object, e As EventArgs) Handles chkUpdate.Click
        ' A required field stays checked whatever the click did. Otherwise the box is set opposite
        ' to its state when this handler runs, and unchecking also blanks the source column.
        If bRequired Then
            chkUpdate.Checked = True
        Else
            If chkUpdate.Checked Then
                ' it is turned on so turn it off
                chkUpdate.Checked = False
                cboSource.Text = ""
            Else
                ' it is turned off so turn it on
                chkUpdate.Checked = True
            End If
        End If

        ' The host receives the state that results after this handler's changes.
        RaiseEvent chkUpdate_Clicked(chkUpdate.Checked)
    End Sub

    Public Sub InitDefault(defType As Integer, defString As String)
        ' defType = 0 = No default style
        ' defType = 1 = Y/N combo box
        ' defType = 2 = Active/InActive/Blank combo
        ' defType = 3 = Populate Combo box from select string passed.
        ' DefType = 4 = GL_Account type OCA populate
        ' DefType = 5 = GL_Account type CGS populate
        ' DefType = 6 = GL_Account type IN, OIN populate  (Should be one OIN)
        ' DefType = 7 = Regular text box
        defTypeUsed = defType

        ' defTypeUsed is stored before this Select, so PrepDefault follows the new style even when
        ' no case matches. Style 8 gives an Order/Stock list; 0 or any number outside 1 to 8
        ' leaves the default control unchanged.
        Select Case defType
            Case 1
                cboDefault.DefaultStyle = "combo"
                cboDefault.cboDefault.Items.Clear()
                cboDefault.cboDefault.Items.Add("Y")
                cboDefault.cboDefault.Items.Add("N")

            Case 2
                cboDefault.DefaultStyle = "combo"
                cboDefault.cboDefault.Items.Clear()
                cboDefault.cboDefault.Items.Add("Active")
                cboDefault.cboDefault.Items.Add("Inactive")
                cboDefault.cboDefault.Items.Add("No Change")

            Case 3
                cboDefault.DefaultStyle = "combo"
                cboDefault.cboDefault.Items.Clear()

                ' ExecuteReader needs mConnection to be open already. InitDefault never opens
                ' it, unlike FillDefault.
                Dim Cmd As New SqlCommand(defString, mConnection)
                Using dr As SqlDataReader = Cmd.ExecuteReader
                    Do While dr.Read
                        ' Or evaluates both sides. A row whose code equals its description, or
                        ' whose description is empty, shows only the code; otherwise it shows e.g.
                        ' "A100 : Cash", the form PrepDefault splits.
                        If dr(0) = dr(1) Or dr(1) = "" Then
                            cboDefault.cboDefault.Items.Add(dr(0))
                        Else
                            cboDefault.cboDefault.Items.Add(dr(0) & " : " & dr(1))
                        End If
                    Loop
                End Using
                Cmd.Dispose()

            Case 4
                ' Account Types OCA
                cboDefault.DefaultStyle = "combo"
                ' The passed defString is ignored here; only accounts not marked inactive with
                ' type OCA are listed, ordered by code. Code and description come first, matching
                ' dr(0) and dr(1) below.
                defString = "select ac.Account_Code, ac.Description, at.Account_Type_Code from GL_Account ac
inner join SS_Account_Type at on ac.Account_Type_Id = at.Account_Type_ID
where ac.Inactive <> 'Y' 
and at.Account_Type_Code = 'OCA'
Order by ac.Account_Code
"
                cboDefault.cboDefault.Items.Clear()

                Dim Cmd As New SqlCommand(defString, mConnection)
                Using dr As SqlDataReader = Cmd.ExecuteReader
                    Do While dr.Read
                        If dr(0) = dr(1) Or dr(1) = "" Then
                            cboDefault.cboDefault.Items.Add(dr(0))
                        Else
                            cboDefault.cboDefault.Items.Add(dr(0) & " : " & dr(1))
                        End If
                    Loop
                End Using
                Cmd.Dispose()

            Case 5
                ' Account Types CGS
                cboDefault.DefaultStyle = "combo"
                ' Same query as style 4, restricted to type CGS.
                defString = "select ac.Account_Code, ac.Description, at.Account_Type_Code from GL_Account ac
inner join SS_Account_Type at on ac.Account_Type_Id = at.Account_Type_ID
where ac.Inactive <> 'Y' 
and at.Account_Type_Code = 'CGS'
Order by ac.Account_Code
"
                cboDefault.cboDefault.Items.Clear()

                Dim Cmd As New SqlCommand(defString, mConnection)
                Using dr As SqlDataReader = Cmd.ExecuteReader
                    Do While dr.Read
                        If dr(0) = dr(1) Or dr(1) = "" Then
                            cboDefault.cboDefault.Items.Add(dr(0))
                        Else
                            cboDefault.cboDefault.Items.Add(dr(0) & " : " & dr(1))
                        End If
                    Loop
                End Using
                Cmd.Dispose()

            Case 6
                ' Account Types IN, OIN
                cboDefault.DefaultStyle = "combo"
                ' Same query as style 4, but accepting both IN and OIN types.
                defString = "select ac.Account_Code, ac.Description, at.Account_Type_Code from GL_Account ac
inner join SS_Account_Type at on ac.Account_Type_Id = at.Account_Type_ID
where ac.Inactive <> 'Y' 
and at.Account_Type_Code in ('IN', 'OIN')
Order by ac.Account_Code
"
                cboDefault.cboDefault.Items.Clear()

                Dim Cmd As New SqlCommand(defString, mConnection)
                Using dr As SqlDataReader = Cmd.ExecuteReader
                    ' Added before any row is read, so it is always first; PrepDefault turns it
                    ' into "N/A".
                    cboDefault.cboDefault.Items.Add("N/A : None Selected")
                    Do While dr.Read
                        If dr(0) = dr(1) Or dr(1) = "" Then
                            cboDefault.cboDefault.Items.Add(dr(0))
                        Else
                            cboDefault.cboDefault.Items.Add(dr(0) & " : " & dr(1))
                        End If
                    Loop
                End Using
                Cmd.Dispose()


            Case 7
                ' Only the style changes here; no list is loaded.
                cboDefault.DefaultStyle = "text"

            Case 8
                cboDefault.DefaultStyle = "combo"
                cboDefault.cboDefault.Items.Clear()
                cboDefault.cboDefault.Items.Add("Order")
                cboDefault.cboDefault.Items.Add("Stock")
        End Select
    End Sub

    Private Sub cboSource_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSource.SelectedIndexChanged
        ' Picking a column ticks the update box, but clearing it does not untick it. The host is
        ' told of every change, blank included. Mono reports a list's selection only as an index
        ' change.
        If Not cboSource.Text = "" Then
            chkUpdate.Checked = True
        End If
        RaiseEvent Column_Changed(cboSource.Text)
    End Sub

    Private Sub cboDefault_DefaultValue_Changed(DefaultValue As String) Handles cboDefault.DefaultValue_Changed
        ' As with the source column, a non-blank default ticks the box and a blank one leaves it
        ' as it is; the host is told of the new value either way.
        If Not cboDefault.DefaultValue = "" Then
            chkUpdate.Checked = True
        End If
        RaiseEvent Default_Changed(cboDefault.DefaultValue)
    End Sub
End Class
