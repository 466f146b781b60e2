Imports System.Drawing.Printing
Imports TXTextControl

Public Class PageSetup
    Public Sub ShowDialog(ByVal tx As TextControl)
        ' prepare paper orientation
        Dim bLandscape As Boolean = (tx.PageSize.Width > tx.PageSize.Height)

        ' create the page setup dialog
        Dim dlgPageSetup As New PageSetupDialog

        Try
            ' assign the page settings to the dialog
            dlgPageSetup.PageSettings = New PageSettings()
            ' get the matching PaperSize of the PrintDocument
            dlgPageSetup.PageSettings.PaperSize = GetTxPaperSize(New Size(CInt(tx.PageSize.Width), CInt(tx.PageSize.Height)), bLandscape)
            dlgPageSetup.PageSettings.Landscape = bLandscape

            ' set the margins
            If System.Globalization.RegionInfo.CurrentRegion.IsMetric Then
                ' On metric regions each margin is scaled by 2.54, so 100 becomes 254.
                dlgPageSetup.PageSettings.Margins = _
                    New Margins(CInt(tx.PageMargins.Left * 2.54), _
                    CInt(tx.PageMargins.Right * 2.54), _
                    CInt(tx.PageMargins.Top * 2.54), _
                    CInt(tx.PageMargins.Bottom * 2.54))
            Else
                dlgPageSetup.PageSettings.Margins = _
                    New Margins(CInt(tx.PageMargins.Left), _
                    CInt(tx.PageMargins.Right), _
                    CInt(tx.PageMargins.Top), _
                    CInt(tx.PageMargins.Bottom))
            End If
            dlgPageSetup.PageSettings.Landscape = bLandscape

            ' show the dialog
            If dlgPageSetup.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Read the orientation again, because the user may have changed it in the dialog.
                bLandscape = dlgPageSetup.PageSettings.Landscape

                ' set the paper size
                If bLandscape Then
                    tx.PageSize = New PageSize(dlgPageSetup.PageSettings.PaperSize.Height, _
                        dlgPageSetup.PageSettings.PaperSize.Width)
                Else
                    tx.PageSize = New PageSize(dlgPageSetup.PageSettings.PaperSize.Width, _
                        dlgPageSetup.PageSettings.PaperSize.Height)
                End If

                ' set the margins
                tx.PageMargins = New PageMargins(dlgPageSetup.PageSettings.Margins.Left, _
                    dlgPageSetup.PageSettings.Margins.Top, _
                    dlgPageSetup.PageSettings.Margins.Right, _
                    dlgPageSetup.PageSettings.Margins.Bottom)


            End If

        Catch Exception As System.Exception
            ' If applying the margins fails, the page size set just before stays applied.
            MessageBox.Show("Error setting page size or margins." + vbCrLf + vbCrLf + _
                Exception.ToString)
        Finally
            dlgPageSetup.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' This function compares the paper size retrieved from the document
    ''' with the list of paper sizes from the PrintDocument object and 
    ''' returns the object's equivalent paper.</summary>
    Private Function GetTxPaperSize(ByVal DocSize As Size, ByVal Landscape As Boolean) As PaperSize
        Dim PrintDoc As PrintDocument = New PrintDocument

        ' the dimension of the document depends
        ' on the orientation of the document
        If Landscape Then
            ' Paper sizes are listed in portrait form, so landscape dimensions are swapped before
            ' comparing.
            DocSize = New Size(DocSize.Height, DocSize.Width)
        End If

        For Each PaperDimension As PaperSize In PrintDoc.PrinterSettings.PaperSizes
            ' Only an exact match in both dimensions is accepted; a size off by one unit finds
            ' nothing.
            If Math.Abs(PaperDimension.Height - DocSize.Height) = 0 AndAlso _
                Math.Abs(PaperDimension.Width - DocSize.Width) = 0 Then

                Return PaperDimension
            End If
        Next PaperDimension

        ' With no matching paper, the dialog gets Nothing as its paper size.
        Return Nothing
    End Function
End Class
