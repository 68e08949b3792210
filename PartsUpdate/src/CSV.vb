''' <summary>
''' Splits one comma-separated line into fields by scanning it one character at a time. A double
''' quote opens a quoted field in which commas are kept as text, a pair of quotes inside it yields
''' one literal quote, and a single quote closes it. The three routines repeat the same scan with
''' different results. FindField returns one field by zero-based index, and CountColumns counts the
''' commas outside quotes. ParseFields copies every field into the fixed-size asData array and logs
''' any error through LAS instead of throwing.
''' </summary>
Module CSV

    ''' <summary>
    ''' Returns the field at zero-based index nField, or an empty string when the line has fewer
    ''' fields; neither argument is changed despite ByRef. For the line a,"x,y",b with nField 1, the
    ''' first comma moves the count to 1, the quoted comma is kept, the closing quote is seen before
    ''' the next comma, and that comma returns x,y.
    ''' </summary>
    Function FindField(ByRef sCSV As String, ByRef nField As Integer) As String
        Dim sDelimiter As String = ","
        Dim bQuote As Boolean
        Dim sQuote As String = """"
        Dim nloop As Int16 = 0
        Dim nHolderCount As Int16 = 0
        Dim sHolder As String = ""

        While nloop <= sCSV.Length - 1
            Select Case sCSV.Substring(nloop, 1)
                Case sQuote
                    If bQuote = False Then
                        bQuote = True
                        ' An opening quote discards anything already gathered for this field, so
                        ' any text before the quote is lost.
                        sHolder = ""
                    Else
                        ' A quote that is the last character of the line leaves bQuote set, which
                        ' does no harm because the scan ends there.
                        If nloop + 1 < sCSV.Length Then
                            If sCSV.Substring(nloop + 1, 1) = sQuote Then
                                sHolder = sHolder & sQuote
                                nloop = nloop + 1
                            Else
                                bQuote = False
                            End If
                        End If
                    End If
                Case sDelimiter
                    If bQuote = False Then
                        If nHolderCount = nField Then
                            Return sHolder
                        Else
                            nHolderCount = nHolderCount + 1
                            sHolder = ""
                        End If
                    Else
                        sHolder = sHolder & sCSV.Substring(nloop, 1)
                    End If
                Case Else
                    sHolder = sHolder & sCSV.Substring(nloop, 1)
            End Select
            nloop += 1
        End While

        ' The last field has no trailing comma, so it can only be returned here; an index past it
        ' falls through to an empty string.
        If nHolderCount = nField Then
            Return sHolder
        Else
            Return ""
        End If

    End Function


    ''' <summary>
    ''' Returns the number of commas outside quotes, which is one less than the number of fields:
    ''' a,"b,c",d gives 2 and an empty line gives 0.
    ''' </summary>
    Function CountColumns(ByRef sCSV As String) As Integer
        Dim sDelimiter As String = ","
        Dim bQuote As Boolean
        Dim sQuote As String = """"
        Dim nloop As Int16 = 0
        Dim nHolderCount As Int16 = 0
        Dim sHolder As String = ""

        While nloop < sCSV.Length
            Select Case sCSV.Substring(nloop, 1)
                Case sQuote
                    If bQuote = False Then
                        bQuote = True
                        sHolder = ""
                    Else
                        If nloop + 1 < sCSV.Length Then
                            If sCSV.Substring(nloop + 1, 1) = sQuote Then
                                sHolder = sHolder & sQuote
                                nloop = nloop + 1
                            Else
                                bQuote = False
                            End If
                        End If
                    End If
                Case sDelimiter
                    If bQuote = False Then
                        nHolderCount = nHolderCount + 1
                        sHolder = ""
                    Else
                        sHolder = sHolder & sCSV.Substring(nloop, 1)
                    End If
                Case Else
                    sHolder = sHolder & sCSV.Substring(nloop, 1)
            End Select
            nloop += 1
        End While
        Return nHolderCount

    End Function

    Sub ParseFields(ByRef sCSV As String)
        Dim sDelimiter As String = ","
        Dim bQuote As Boolean
        Dim sQuote As String = """"
        Dim nloop As Int16 = 0
        Dim nHolderCount As Int16 = 0
        Dim sHolder As String = ""
        '--- Clear field array
        For i As Integer = 0 To asData.GetUpperBound(0)
            asData(i) = ""
        Next


        Try

            ' The scan stops once every slot of asData is filled, so extra fields are ignored, and
            ' slots for missing fields keep the empty string from the clearing loop.
            While nloop < sCSV.Length And nHolderCount <= asData.GetUpperBound(0)
                Select Case sCSV.Substring(nloop, 1)
                    Case sQuote
                        If bQuote = False Then
                            bQuote = True
                            sHolder = ""
                        Else
                            If nloop + 1 < sCSV.Length Then
                                If sCSV.Substring(nloop + 1, 1) = sQuote Then
                                    sHolder = sHolder & sQuote
                                    nloop = nloop + 1
                                Else
                                    bQuote = False
                                End If
                            End If
                        End If
                    Case sDelimiter
                        If bQuote = False Then
                            asData(nHolderCount) = sHolder
                            nHolderCount = nHolderCount + 1
                            sHolder = ""
                        Else
                            sHolder = sHolder & sCSV.Substring(nloop, 1)
                        End If
                    Case Else
                        sHolder = sHolder & sCSV.Substring(nloop, 1)
                End Select
                nloop += 1
            End While
            If nHolderCount <= asData.GetUpperBound(0) Then
                asData(nHolderCount) = sHolder
            End If

        Catch
            LAS("WriteLine", "Error in Parsing data line:  " & nHolderCount.ToString & " - " & Err.Number & " " & Err.Description & vbCrLf & sCSV)
        End Try

    End Sub

End Module
