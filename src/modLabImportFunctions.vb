''' <summary>
''' Helpers for importing laboratory results. They scale a value by its unit for the one recognised
''' format, insert one result row into tmpLaboratoryReturns, and turn a reported result string into
''' a number, halving values flagged below a limit. They also check whether a laboratory reference
''' exists in LaboratoryReturns. Both SQL builders double single quotes in the text they splice in.
''' </summary>
Module modLabImportFunctions

    Function SampleValueToFraction(ByVal value As Double, ByVal Units As String, ByVal Format As String) as double

SampleValueToFraction = Nothing
        ' Normalising means that "ppm " and "PPM" reach the same case, but units are only matched
        ' for the "SGS Lakefield .csv Format" format.
        Units = UCase(RemoveSpaces(Units))

        'Do conversions for each format
        Select Case Format
            Case "SGS Lakefield .csv Format"
                Select Case Units
                    Case "PPM"
                        ' For example, 500 PPM gives 500 / 10^7 = 0.00005. PPB and % divide by
                        ' their own powers of ten in the same way.
                        Return value / 10 ^ 7
                    Case "PPB"
                        Return value / 10 ^ 10
                    Case "%"
                        Return value / 10 ^ 3
                    Case "G"
                        Return value
                    Case "NOUNIT"
                        Return value
                End Select
        End Select

        ' Any other format or unit ends up here. After the message the function returns Nothing,
        ' which for a Double is 0.
        MsgBox("Unit Designation Not Found : " & Units, MsgBoxStyle.Critical)
    End Function

    Function AddSample2(ByVal Project As String, ByVal SubmissionNumber As String, ByVal SampleNumber As String, ByVal Measurement As String, ByVal Result As String, ByVal DateReceived As Date, ByVal LaboratoryReference As String, ByVal Laboratory As String, ByVal ResultType As String, ByVal DetectionLimit As String, ByVal Method As String, ByVal Units As String, ByVal DocumentNumber As String, ByVal stdindex as long) as integer
On Error GoTo Errors

        Dim SQLStatement as string
        Dim unit2 as string = units
            ' Doubled quotes keep each text value inside its quoted literal. The date goes in a
            ' #-delimited literal, and stdindex is written unquoted as a number.
            SQLStatement = "INSERT INTO tmpLaboratoryReturns (" & fPar(ProjectFieldName) & ", SubmissionNumber, SampleNumber, Measurement, Result, DateReceived, LaboratoryReference, Laboratory, Type, " & fPar("Detection Limit") & ", Method, Units, DocumentNumber,stdindex) VALUES ('" & Replace(Project, "'", "''") & "','" & Replace(SubmissionNumber, "'", "''") & "','" & Replace(SampleNumber, "'", "''") & "','" & Replace(Measurement, "'", "''") & "','" & Replace(Result, "'", "''") & "',#" & DateReceived & "#,'" & Replace(LaboratoryReference, "'", "''") & "','" & Replace(Laboratory, "'", "''") & "','" & Replace(ResultType, "'", "''") & "','" & Replace(DetectionLimit, "'", "''") & "','" & Replace(Method, "'", "''") & "','" & Replace(unit2, "'", "''") & "','" & Replace(DocumentNumber, "'", "''") & "'," & stdindex & ");"

        ExecuteSQL(SQLStatement, True, False, Nothing, Nothing)

EndFunction:
        Exit Function

Errors:
        ' Errors, including those from ExecuteSQL, are swallowed. The return value is never
        ' assigned, so the caller gets 0.
        Resume EndFunction
    End Function

Public Function CalculateHalfBDL(instring as string) as object
On Error GoTo Errors
    ' The function returns Object, so it can yield either a Double or DBNull.
    Dim dblvalue as object
    dim is_bdl as boolean
    dim stmp as string = ""
    ' Empty or single-space input means no result and is tested before any stripping.
    If Len(instring) < 1 Or instring = " " Then
    Return DBNull.Value
    else
    instring = RemoveSpaces(instring)

    ' This must come before the "<" stripping, because "LOD" would otherwise fail IsNumeric and
    ' give DBNull instead of 0.
    If instring = "<LOD" Then
        Return 0
    else
    ' For example, "<0.5" is flagged as below the limit and returns 0.25, while ">10" only drops
    ' the sign and returns 10.
    If Left(instring, 1) = "<" Then
        is_bdl = true
        instring = mid(instring, 2, 999)
    else
    If Left(instring, 1) = ">" Then
        instring = mid(instring, 2, 999)
    End If
    End If

    If isnumeric(instring) then
    dblvalue = Cdbl(instring)
        If is_bdl = true then
            Return dblvalue/2
        else
            Return dblvalue
        end if
    else
        return DBNull.Value
    end if

    End if
    End if
Exit Function

Errors:
    ' Any conversion error also yields DBNull.
    Return dbnull.value
    
End Function

Function CheckIfLabrefExists(Labref) As Boolean
Dim Connection As MyDBConnection = Nothing
Dim command As Object = Nothing
Dim reader As Object = Nothing
Try
        ' Appending "" turns a Nothing argument into an empty string before quotes are doubled.
        Dim queryString As String = "SELECT LaboratoryReturns.LaboratoryReference FROM(LaboratoryReturns) WHERE (((LaboratoryReturns.LaboratoryReference)='" & Replace(Labref & "", "'", "''") & "'));"

        Connection = New MyDBConnection
        command = Connection.Connection.CreateCommand
        command.commandtext = querystring
        reader = command.ExecuteReader
        ' Only the first row is read. If no row matches, reading column 0 throws and the Catch
        ' returns False.
        reader.read
        If reader(0) = Labref Then
            CheckIfLabrefExists = TRUE

        Else
            CheckIfLabrefExists = FALSE

        End If

        reader.close()
        command.dispose
        Connection.dispose

Exit Function

Catch ex As Exception
        ' Each cleanup step is guarded because the failure may occur before that object exists.
        If reader IsNot Nothing Then reader.close()
        If command IsNot Nothing Then command.dispose()
        If Connection IsNot Nothing Then Connection.dispose()
        Return FALSE
    End Try
End Function


End Module
