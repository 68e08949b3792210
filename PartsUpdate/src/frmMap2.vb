Imports System.IO
Imports System.Data.SqlClient

Partial Public Class frmMap2
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Field initializers run before InitializeComponent, so on the CSV path this file is opened as
    ''' soon as the form is constructed. The PSA path reads no file.
    ''' </summary>
    Dim csvFile As StreamReader = If(bPSA, Nothing, New StreamReader(sFile))
    Dim oConn As SqlClient.SqlConnection = New SqlClient.SqlConnection()
    Dim bComplete As Boolean = False
    Dim qty As Decimal = 0
    Dim bLoading As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form is still released even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
