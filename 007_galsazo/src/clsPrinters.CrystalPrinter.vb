Partial Public Class clsPrinters

    ''' <summary>
    ''' Prints the report through the Crystal engine on the printer of the PrinterAttr row
    ''' nPrinterID, with its copies, collation and page range (PageFrom/PageTo 0 prints all).
    ''' Errors set the global error fields and give False.
    ''' </summary>
    Public Function _CrystalPrinter(ByVal nPrinterID As Integer, ByVal oCrystal As My.Crystal11.CRAXDRT.Report) As Boolean
        Try
            Dim oRs As ADODB.Recordset = clsMarsData.GetDataWith("SELECT * FROM PrinterAttr WHERE PrinterID = ?", nPrinterID)

            If oRs.EOF = True Then
                oRs.Close()
                Return False
            End If

            oCrystal.SelectPrinter(IsNull(oRs("printerdriver").Value, ""), oRs("printername").Value, IsNull(oRs("printerport").Value, ""))

            oCrystal.PrintOut(False, IsNull(oRs("copies").Value, 1), Convert.ToBoolean(IsNull(oRs("collate").Value, 0)), _
            IsNull(oRs("pagefrom").Value, 0), IsNull(oRs("pageto").Value, 0))

            oRs.Close()

            Return True
        Catch ex As Exception
            gErrorDesc = ex.Message
            gErrorNumber = Err.Number
            gErrorSource = Reflection.MethodBase.GetCurrentMethod().Name
            gErrorLine = 0

            Return False
        End Try
    End Function
End Class
