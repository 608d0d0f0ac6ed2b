''' <summary>
''' The rules of the list files that clsPrinterMethods sends to the printers: the pipe-delimited,
''' quoted export, and descriptions wrapped into rows of at most 23 characters.
''' </summary>
Public Class PrinterListFileTests

    <Fact>
    Public Sub ExportQuotesEveryFieldDoublesInnerQuotesAndEndsLinesWithSpaceCrLf()
        Dim dt As New DataTable()
        dt.Columns.Add("Code")
        dt.Columns.Add("Name")
        dt.Rows.Add("7", "Say ""hi""")

        Assert.Equal("""Code""|""Name"" " & vbCrLf & """7""|""Say """"hi"""""" " & vbCrLf,
                     clsMethods.ExportDataTableToCSVString(dt, True, "|"))
        Assert.Equal("""7""|""Say """"hi"""""" " & vbCrLf, clsMethods.ExportDataTableToCSVString(dt, False, "|"))
    End Sub

    <Fact>
    Public Sub SplitWrapsAfterSpaceOrCommaWithinTheLimit()
        Dim rows = clsMethods.SplitStringToRowsArray("APPLES ROYAL GALA,LARGE SIZE 100 COUNT", 23)

        Assert.Equal(51, rows.Length)
        Assert.Equal("APPLES ROYAL GALA,", rows(0))
        Assert.Equal("LARGE SIZE 100 COUNT", rows(1))
        Assert.Null(rows(2))
        Assert.Equal({"ab ", "cd ", "ef"}, clsMethods.SplitStringToRowsArray("ab cd ef", 4).Take(3).ToArray())
    End Sub

    <Fact>
    Public Sub SplitCutsTextWithNoBreakCharacterAtTheLimit()
        Dim rows = clsMethods.SplitStringToRowsArray("ABCDEFGHIJKLMNOPQRSTUVWXYZ", 23)

        Assert.Equal(51, rows.Length)
        Assert.Equal({"ABCDEFGHIJKLMNOPQRSTUVW", "XYZ", Nothing}, rows.Take(3).ToArray())
    End Sub
End Class
