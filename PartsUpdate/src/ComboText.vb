''' <summary>
''' A default-value editor that shows either a drop-down list or a free text box: DefaultStyle
''' "combo" shows the list and any other value shows the text box. DefaultValue reads and writes
''' whichever control matches the current style, and each control's change raises
''' DefaultValue_Changed with its own text. DefRequired paints the active control red, so
''' DefaultStyle should be set first; changing the style afterwards does not move the colour to the
''' newly shown control.
''' </summary>
Public Class ComboText
    ''' <summary>
    ''' The style string is compared exactly, so any spelling other than "combo" selects the text
    ''' box.
    ''' </summary>
    Dim DefStyle As String = "combo"
    Dim bDefRequired As Boolean = False

    Public Delegate Sub DefaultValue_ChangedEventHandler(ByVal DefaultValue As String)
    Public Event DefaultValue_Changed As DefaultValue_ChangedEventHandler

    Private Sub cboDefault_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboDefault.SelectedIndexChanged
        ' Both boxes raise the same event, even the hidden one. Setting DefaultValue in code raises
        ' it as well. The list's selection is followed, which Mono reports only as an index change.
        RaiseEvent DefaultValue_Changed(cboDefault.Text)
    End Sub

    Private Sub txtDefault_TextChanged(sender As Object, e As System.EventArgs) Handles txtDefault.TextChanged
        RaiseEvent DefaultValue_Changed(txtDefault.Text)
    End Sub

    Property DefaultStyle() As String
        Get
            Return DefStyle
        End Get
        Set(ByVal value As String)
            DefStyle = value
            If DefStyle = "combo" Then
                txtDefault.Visible = False
                cboDefault.Visible = True
            Else
                cboDefault.Visible = False
                txtDefault.Visible = True
            End If
        End Set
    End Property
    Property DefaultValue() As String
        Get
            ' Only the control matching the style is read, so text edited in the hidden control is
            ' ignored.
            If DefStyle = "combo" Then
                Return cboDefault.Text
            Else
                Return txtDefault.Text
            End If
        End Get
        Set(ByVal value As String)
            If DefStyle = "combo" Then
                cboDefault.SelectedItem = value
            Else
                txtDefault.Text = value
            End If
        End Set
    End Property
    Property DefRequired() As Boolean
        Get
            Return bDefRequired
        End Get
        Set(ByVal bValue As Boolean)
            bDefRequired = bValue
            If bDefRequired Then
                If DefStyle = "combo" Then
                    cboDefault.BackColor = Color.Red
                Else
                    txtDefault.BackColor = Color.Red
                End If
            Else
                If DefStyle = "combo" Then
                    cboDefault.BackColor = Control.DefaultBackColor
                Else
                    txtDefault.BackColor = Control.DefaultBackColor
                End If
            End If
        End Set
    End Property

End Class
