Imports C1.Win.C1FlexGrid

''' <summary>
''' LoadData must run before Print, because Print reads the account number from the engine that
''' LoadData stores.
''' </summary>
Public Class SettlementsReport2

#Region " Variables "
    Private myEngine As TradeClientEngine
    ''' <summary>
    ''' Holds the last fetched items; RefreshReport gets them as a parameter instead of reading this
    ''' field.
    ''' </summary>
    Private items() As garletra.trade.SettlementsReportItem
#End Region

#Region " Methods "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
#End Region

    Public Sub LoadData(ByVal baseEngine As TradeClientEngine)
        myEngine = baseEngine
        items = myEngine.Session.TradeServiceProxy(5000).GetSettlementsReportItems(myEngine.Session.Account.AccountID)
        RefreshReport(items)
    End Sub

    ''' <summary>
    ''' Overridable so a derived form can change how items become rows; On Error Resume Next makes a
    ''' failing SetData or style lookup skip just that step, so a row can be left partly filled.
    ''' </summary>
    Protected Overridable Sub RefreshReport(ByVal lines() As garletra.trade.SettlementsReportItem)
        On Error Resume Next
        With grdSettlements
            Dim r As C1.Win.C1FlexGrid.Row
            Dim ix As Integer
            'First Delete All Old Rows
            .Rows.RemoveRange(1, .Rows.Count - 1)
            For Each line As garletra.trade.SettlementsReportItem In lines

                ' Each item goes in at index 1, above those already added, so items A, B, C appear
                ' as C, B, A.
                r = .Rows.Insert(1)
                ix = r.Index
                .SetData(ix, "cID", line.ID, False)
                ' Dates are shown in UTC, not local time.
                .SetData(ix, "cDate", line.DT.ToUniversalTime, False)
                ' "CTC" items become a commission line from the UTC day and the month name in the
                ' current culture, so a DT of 7 March UTC reads "Commission 7. March", and
                ' CustomStyle1 gives the row red text.
                If line.Description = "CTC" Then
                    .SetData(ix, "cDescription", "Commission " & line.DT.ToUniversalTime.Day.ToString & ". " & Format(line.DT.ToUniversalTime, "MMMM"), False)
                    r.Style = .Styles("CustomStyle1")
                Else
                    .SetData(ix, "cDescription", line.Description, False)
                End If
                .SetData(ix, "cNet", line.Amount, False)
                .SetData(ix, "cSum", line.RunningResult, False)
            Next
        End With
    End Sub

    ''' <summary>
    ''' preview picks the preview dialog over the print dialog; both buttons pass empty header and
    ''' footer strings.
    ''' </summary>
    Public Sub Print(Optional ByVal header As String = "", _
                            Optional ByVal footer As String = "", Optional ByVal preview As Boolean = True)
        ' Grab the page settings so that we can modify them to look the way
        ' that we want them to look.
        Dim printDoc As System.Drawing.Printing.PrintDocument = grdSettlements.PrintParameters.PrintDocument
        Dim title As String = "Settlements"
        With printDoc.DefaultPageSettings
        End With

        If header.Length < 1 Then
            title = "Settlements for Account " & myEngine.Session.Account.AccountNo
            header = DateTime.UtcNow.ToLongDateString & vbTab & DateTime.UtcNow.ToLongTimeString & vbTab & "Page {0} of {1}"
        End If
        ' Set up the grid to print to look the way that you want it to.
        With grdSettlements.PrintParameters
            ' Header and footer text print in the grid's own Verdana font.
            .HeaderFont = grdSettlements.Font
            .FooterFont = grdSettlements.Font
            .PrintGridFlags = C1.Win.C1FlexGrid.PrintGridFlags.FitToPageWidth
        End With

        ' When you call the PrintGrid method, you do not need to call any methods
        ' on the PrintDocument.  Just pass the PrintGrid method a caption string
        ' if the grid has not already been given one, the PrintGridFlags that
        ' you want, along with the header and footer strings.
        If preview Then
            ' The title is the document name handed to PrintGrid; header and footer pass
            ' through unchanged.
            grdSettlements.PrintGrid(title, C1.Win.C1FlexGrid.PrintGridFlags.ShowPreviewDialog, header, footer)
        Else
            grdSettlements.PrintGrid(title, C1.Win.C1FlexGrid.PrintGridFlags.ShowPrintDialog, header, footer)
        End If

    End Sub

#Region " Form events "

    ''' <summary>
    ''' btnClose is also the form's CancelButton, so pressing Escape triggers it as well.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Print("", "", False)
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Print("", "", True)
    End Sub

    Private Sub SettlementsReport2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

#End Region

End Class
