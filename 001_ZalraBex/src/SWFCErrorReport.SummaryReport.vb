' Builds a summary of one submission in two forms from the shared SummaryData: an XML node tree
' held in SWFCSummary, and an ADO recordset that is flattened to XML text in LatestDataXML for a
' Crystal report. PrepareSWFCCrystalReport runs first. It fills a new builder from scalar totals,
' seven code-keyed categories, vacancies and occasionals. It then hands the builder and the same
' seven code-to-description dictionaries to CreateRecordsetForCrystalReport. That method writes
' one five-column row per figure under numbered category labels, saves the recordset as XML and
' closes it. Each call replaces SWFCSummary, LatestDataRecordset and LatestDataXML.
Imports System.Collections.Generic
Imports Microsoft.VisualBasic.CompilerServices
Imports System.IO
Imports System.Runtime.InteropServices
Imports JSMessage
Imports ADODB
Imports System.Reflection
Imports JSLibrary.XMLCreator
Imports System.Windows.Forms
Imports JSLibrary

Partial Public Class SWFCErrorReport

#Region "Summary Data For Summary Report"

    ''' <summary>
    ''' Each dictionary maps a code to its description for one category (ethnicity, disability,
    ''' teaching posts, support posts, pay review dates, absences, qualifications). The method first
    ''' fills a fresh SWFCSummary, since the builder is recreated on every call and nodes from an
    ''' earlier run are dropped. It then passes the same dictionaries on, so the XML and the
    ''' recordset share one set of descriptions.
    ''' </summary>
    Private Sub PrepareSWFCCrystalReport(ByRef eth As Dictionary(Of String, String),
                                                     ByRef disb As Dictionary(Of String, String),
                                                     ByRef tea As Dictionary(Of String, String),
                                                     ByRef sup As Dictionary(Of String, String),
                                                     ByRef pay As Dictionary(Of String, String),
                                                     ByRef abs As Dictionary(Of String, String),
                                                     ByRef qual As Dictionary(Of String, String))

        'Report Summary Start 

        SWFCSummary = New XMLCreator.SummaryReportBuilder

        ' These four identity values go in as top-level nodes. The recordset repeats them as the
        ' first four " 1. Summary" rows.
        SWFCSummary.AddNode("SUB_YEAR", SummaryData.SubmissionYear)
        SWFCSummary.AddNode("REF_DATE", SummaryData.ReferenceDate)
        SWFCSummary.AddNode("LEA", SummaryData.LEA)
        SWFCSummary.AddNode("ESTAB", SummaryData.Establishment)

        SWFCSummary.AddNode("MALE", SummaryData.TotalMaleStaff)
        SWFCSummary.AddNode("FEMALE", SummaryData.TotalFemaleStaff)
        ' The total is computed here rather than read from SummaryData. For example, 12 male and
        ' 30 female give TOTAL_STAFF 42, provided both totals are numeric.
        SWFCSummary.AddNode("TOTAL_STAFF", SummaryData.TotalFemaleStaff + SummaryData.TotalMaleStaff)

        ' Going by the recordset labels, these counts are cumulative. A person with three
        ' contracts is counted under one-or-more, two-or-more and three-or-more alike.
        SWFCSummary.AddNode("ONE_OR_MORE_CON", SummaryData.TotStaffOneCon)
        SWFCSummary.AddNode("TWO_OR_MORE_CON", SummaryData.TotStaffTwoCon)
        SWFCSummary.AddNode("THREE_OR_MORE_CON", SummaryData.TotStaffThreeCon)
        SWFCSummary.AddNode("NO_CON", SummaryData.TotStaffNoCon)
        SWFCSummary.AddNode("PERM", SummaryData.TotPermCon)
        SWFCSummary.AddNode("FIXED", SummaryData.TotFixedCon)
        SWFCSummary.AddNode("OTHER", SummaryData.TotOtherCon)

        SWFCSummary.AddNode("QTS_TRUE", SummaryData.QTSTrue)
        SWFCSummary.AddNode("QTS_FALSE", SummaryData.QTSFalse)
        SWFCSummary.AddNode("QTLS_TRUE", SummaryData.QTLSTrue)
        SWFCSummary.AddNode("QTLS_FALSE", SummaryData.QTLSFalse)

        SWFCSummary.AddNode("EYTS_TRUE", SummaryData.EYTSTrue)
        SWFCSummary.AddNode("EYTS_FALSE", SummaryData.EYTSFalse)

        SWFCSummary.AddNode("HLTA_TRUE", SummaryData.HLTATrue)
        SWFCSummary.AddNode("HLTA_FALSE", SummaryData.HLTAFalse)

        ' These nodes hold counts of records lacking each value, not the values themselves; the
        ' recordset labels them "Count of missing ...".
        SWFCSummary.AddNode("NINO", SummaryData.NoNINumber)
        SWFCSummary.AddNode("DOB", SummaryData.NoDOB)
        SWFCSummary.AddNode("ETHNICITY", SummaryData.NoEthnicity)
        SWFCSummary.AddNode("QTS_IND", SummaryData.NoQTS)
        SWFCSummary.AddNode("QTLS_IND", SummaryData.NoQTLS)
        SWFCSummary.AddNode("EYTS_IND", SummaryData.NoEYTS)
        SWFCSummary.AddNode("HLTA_IND", SummaryData.NoHLTA)

        SWFCSummary.AddNode("NO_ROLE", SummaryData.NoConsNoRole)
        SWFCSummary.AddNode("NO_BASEPAY", SummaryData.NoConsNoBasePay)
        SWFCSummary.AddNode("NO_BASEPAY_DR", SummaryData.NoConsNoBaseDayDaily)
        SWFCSummary.AddNode("ZERO_HOURS", SummaryData.NoConsZeroHours)

        ' Each call passes a parent node name, the matching description dictionary, the
        ' code-to-count data from SummaryData, and a child element name. The same seven
        ' SummaryData collections are read again by CreateRecordsetForCrystalReport, so both
        ' outputs list the same codes.
        AddRepeatedSummaryData("ETH", eth, SummaryData.Ethnicity, "ETHNIC")
        AddRepeatedSummaryData("DISAB", disb, SummaryData.Disability, "DIS")
        AddRepeatedSummaryData("TEA", tea, SummaryData.ConTeaStaffSCD, "TPOST")
        AddRepeatedSummaryData("SUP", sup, SummaryData.ConSupStaffSCD, "SPOST")
        AddRepeatedSummaryData("PAY", pay, SummaryData.PayReviewDates, "PAYD")
        AddRepeatedSummaryData("ABS", abs, SummaryData.Absences, "ABSENCE")
        AddRepeatedSummaryData("QUAL", qual, SummaryData.Qualification, "Qualification")


        ' POST must exist before the loop because each VAC is attached to it through GetNode. The
        ' node is still added, left empty, when there are no vacancies.
        SWFCSummary.AddNode("POST")

        ' The counter starts at 1 and names each VAC child, so the first vacancy is VAC 1.
        Dim VacancyCount As Integer = 1

        For Each _vac As KeyValuePair(Of String, String) In SummaryData.Vacancies
            ' The index given when the node is created is the same one GetNode uses on the next
            ' two lines to find it again. For two vacancies this yields VAC 1 and VAC 2, each
            ' holding POST_ID (the dictionary key) and POST_DESCRIPTION (its value).
            SWFCSummary.AddNode("VAC", parent:=SWFCSummary.GetNode("POST"), index:=VacancyCount)
            SWFCSummary.AddNode("POST_ID", _vac.Key, parent:=SWFCSummary.GetNode("VAC", VacancyCount))
            SWFCSummary.AddNode("POST_DESCRIPTION", _vac.Value, parent:=SWFCSummary.GetNode("VAC", VacancyCount))
            ' Advancing only after both children are attached keeps every POST_ID/POST_DESCRIPTION
            ' pair under its own VAC.
            VacancyCount += 1
        Next

        'Occasionals in Regular Service on Census Day 

        SWFCSummary.AddNode("OCC")
        ' Occasionals follow the same indexed pattern as vacancies, starting at 1 under a single
        ' OCC node.
        Dim OccasionalCount As Integer = 1


        For Each _occ As KeyValuePair(Of String, String) In SummaryData.Occasionals
            SWFCSummary.AddNode("OCCP", parent:=SWFCSummary.GetNode("OCC"), index:=OccasionalCount)
            ' OCC_CODE takes the dictionary key and OCC_COUNT its value, both attached to the OCCP
            ' just created with the current index.
            SWFCSummary.AddNode("OCC_CODE", _occ.Key, parent:=SWFCSummary.GetNode("OCCP", OccasionalCount))
            SWFCSummary.AddNode("OCC_COUNT", _occ.Value, parent:=SWFCSummary.GetNode("OCCP", OccasionalCount))
            ' Incrementing after the children are added ensures the next OCCP gets a new index
            ' rather than reusing the one just filled.
            OccasionalCount += 1
        Next
        'Report Summary End 

        CreateRecordsetForCrystalReport(SWFCSummary, eth, disb, tea, sup, pay, abs, qual)


    End Sub

#End Region

#Region "Report Data for Crytsal Report"

    ''' <summary>
    ''' Create a In-Memory Table for Crystal Report
    ''' </summary>
    Private Sub CreateRecordsetForCrystalReport(ByRef swfcSummary As XMLCreator.SummaryReportBuilder,
                                                     ByRef eth As Dictionary(Of String, String),
                                                     ByRef disb As Dictionary(Of String, String),
                                                     ByRef tea As Dictionary(Of String, String),
                                                     ByRef sup As Dictionary(Of String, String),
                                                     ByRef pay As Dictionary(Of String, String),
                                                     ByRef abs As Dictionary(Of String, String),
                                                     ByRef qual As Dictionary(Of String, String))

        ' numChapters is never assigned, so it keeps Integer's default of 0. As a result, every
        ' row below gets SWFC_ID 1.
        Dim numChapters As Integer

        ' Fields can only be appended while the recordset is closed, so these definitions must
        ' come before Open, so each run starts a new recordset.
        LatestDataRecordset = New Recordset : LatestDataRecordset.Fields.Append("SWFC_ID", DataTypeEnum.adInteger, 100, FieldAttributeEnum.adFldUpdatable)
        LatestDataRecordset.Fields.Append("SWFC_CATEGORY", DataTypeEnum.adVarChar, 200, FieldAttributeEnum.adFldUpdatable)
        LatestDataRecordset.Fields.Append("SWFC_CODE", DataTypeEnum.adVarChar, 200, FieldAttributeEnum.adFldUpdatable)
        LatestDataRecordset.Fields.Append("SWFC_DESCRIPTION", DataTypeEnum.adVarChar, 200, FieldAttributeEnum.adFldUpdatable)
        LatestDataRecordset.Fields.Append("SWFC_COUNT", DataTypeEnum.adVarChar, 200, FieldAttributeEnum.adFldUpdatable)


        'Open recordset 
        LatestDataRecordset.Open()

        'add a record for the SWFC Summary

        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 1. Summary", "", "Submission Year", SummaryData.SubmissionYear})
        ' Scalar rows leave SWFC_CODE empty; only the category loops further down fill a code.
        ' Integer and numeric values in these list initialisers are converted to strings, matching
        ' the string columns.
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 1. Summary", "", "Reference Date", SummaryData.ReferenceDate})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 1. Summary", "", "LEA", SummaryData.LEA})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 1. Summary", "", "Esablishment", SummaryData.Establishment})

        ' Total Staff Count is derived by the same sum as the TOTAL_STAFF node but listed before
        ' the male and female rows. Row order within a category follows call order.
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 2. Staff Records", "", "Total Staff Count", SummaryData.TotalFemaleStaff + SummaryData.TotalMaleStaff})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 2. Staff Records", "", "Male Staff", SummaryData.TotalMaleStaff})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 2. Staff Records", "", "Female Staff", SummaryData.TotalFemaleStaff})

        ' The values in each list follow the order in which the five fields were appended: ID,
        ' category, code, description, count.
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 2. Staff Records", "", "Number of staff records with one or more open or closed contracts on census day", SummaryData.TotStaffOneCon})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 2. Staff Records", "", "Number of staff records with two or more open or closed contracts on census day", SummaryData.TotStaffTwoCon})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 2. Staff Records", "", "Number of staff records with three or more open or closed contracts on census day", SummaryData.TotStaffThreeCon})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 2. Staff Records", "", "Number of staff records with no contracts or service agreements", SummaryData.TotStaffNoCon})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 2. Staff Records", "", "Number of permanent contracts", SummaryData.TotPermCon})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 2. Staff Records", "", "Number of fixed term contracts", SummaryData.TotFixedCon})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 2. Staff Records", "", "Number of other contracts", SummaryData.TotOtherCon})


        ' Category labels 1 to 9 carry a leading space and 10 to 14 do not. Sorted as text, " 9.
        ' ..." then comes before "10. ...", because a space sorts before the digit 1, so the
        ' chapters keep numeric order.
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 3. Staff Details", "", "Count of staff where QTS is stated TRUE", SummaryData.QTSTrue})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 3. Staff Details", "", "Count of staff where QTS is stated FALSE", SummaryData.QTSFalse})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 3. Staff Details", "", "Count of staff where QTLS is stated TRUE", SummaryData.QTLSTrue})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 3. Staff Details", "", "Count of staff where QTLS is stated FALSE", SummaryData.QTLSFalse})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 3. Staff Details", "", "Count of staff where EYTS is stated TRUE", SummaryData.EYTSTrue})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 3. Staff Details", "", "Count of staff where EYTS is stated FALSE", SummaryData.EYTSFalse})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 3. Staff Details", "", "Count of staff where HLTA is stated TRUE", SummaryData.HLTATrue})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 3. Staff Details", "", "Count of staff where HLTA is stated FALSE", SummaryData.HLTAFalse})


        ' These rows count records missing each value, matching the NINO, DOB and *_IND nodes in
        ' the XML.
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 4. Missing Staff Details", "", "Count of missing NI Number", SummaryData.NoNINumber})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 4. Missing Staff Details", "", "Count of missing DOB", SummaryData.NoDOB})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 4. Missing Staff Details", "", "Count of missing Ethnicity", SummaryData.NoEthnicity})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 4. Missing Staff Details", "", "Count of missing QTS Indicator", SummaryData.NoQTS})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 4. Missing Staff Details", "", "Count of missing QTLS Indicator", SummaryData.NoQTLS})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 4. Missing Staff Details", "", "Count of missing EYTS Indicator", SummaryData.NoEYTS})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 4. Missing Staff Details", "", "Count of missing HLTA Indicator", SummaryData.NoHLTA})

        ' The four contract counts map one-to-one to the NO_ROLE, NO_BASEPAY, NO_BASEPAY_DR and
        ' ZERO_HOURS nodes.
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 5. Missing Contract Data", "", "Total number of contract service agreements with no role", SummaryData.NoConsNoRole})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 5. Missing Contract Data", "", "Total number of service agreements with no base pay", SummaryData.NoConsNoBasePay})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 5. Missing Contract Data", "", "Total number of service agreements with no base pay or daily rate", SummaryData.NoConsNoBaseDayDaily})
        UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 5. Missing Contract Data", "", "Total number of service agreements with zero hours", SummaryData.NoConsZeroHours})

        ' Each entry becomes one row: the key as SWFC_CODE, its description looked up in eth, and
        ' the entry's value as SWFC_COUNT. Rows follow the dictionary's enumeration order.
        For Each _eth As KeyValuePair(Of String, String) In SummaryData.Ethnicity

            ' The indexer throws KeyNotFoundException if eth lacks a key present in
            ' SummaryData.Ethnicity. Every key counted must therefore have a description.
            UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 6. Ethnicity Data", _eth.Key, eth(_eth.Key), _eth.Value})
        Next

        For Each _disb As KeyValuePair(Of String, String) In SummaryData.Disability

            ' Disability rows use the same code, description and count pattern; a code missing
            ' from disb stops the build with KeyNotFoundException.
            UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 7. Disability Data", _disb.Key, disb(_disb.Key), _disb.Value})
        Next

        For Each _con As KeyValuePair(Of String, String) In SummaryData.ConTeaStaffSCD

            ' Teaching post codes are described from tea and support post codes from sup in the
            ' next loop.
            UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 8. Contracted Teaching Staff in service on census day", _con.Key, tea(_con.Key), _con.Value})
        Next

        For Each _con As KeyValuePair(Of String, String) In SummaryData.ConSupStaffSCD

            UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, " 9. Current Support Staff in regular service on census day", _con.Key, sup(_con.Key), _con.Value})
        Next

        For Each _con As KeyValuePair(Of String, String) In SummaryData.PayReviewDates
            ' Pay review dates, absences and qualifications each resolve descriptions from their
            ' own dictionary passed in by PrepareSWFCCrystalReport.
            UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, "10. Pay Review Dates", _con.Key, pay(_con.Key), _con.Value})

        Next
        For Each _abs As KeyValuePair(Of String, String) In SummaryData.Absences
            UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, "11. Absence Data", _abs.Key, abs(_abs.Key), _abs.Value})

        Next
        For Each _qua As KeyValuePair(Of String, String) In SummaryData.Qualification
            UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, "12. Qualification Data", _qua.Key, qual(_qua.Key), _qua.Value})

        Next
        For Each _vacn As KeyValuePair(Of String, String) In SummaryData.Vacancies
            UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, "13. Vacancies on census day", _vacn.Key, tea(_vacn.Key), _vacn.Value})

        Next

        For Each _occa As KeyValuePair(Of String, String) In SummaryData.Occasionals
            UpdateRecordset(LatestDataRecordset, New List(Of String) From {numChapters + 1, "14. Occasionals in on census day", _occa.Key, tea(_occa.Key), _occa.Value})

        Next


        Dim _dataStream = New ADODB.Stream
        ' The recordset must still be open here. adPersistXML writes both the field definitions
        ' and the rows into the stream as XML.
        LatestDataRecordset.Save(_dataStream, PersistFormatEnum.adPersistXML)


        ' The stream's contents are read back as one string so the recordset can be closed and the
        ' text kept on its own.
        Dim data = _dataStream.ReadText

        ' Tabs and CR-LF pairs become single spaces, putting the XML on one line. A lone line feed
        ' without a preceding carriage return is left unchanged.
        LatestDataXML = data.Replace(ControlChars.Tab, " ").Replace(vbCrLf, " ")

        ' Closing comes after the text is captured. From here on, the report data lives only in
        ' LatestDataXML.
        LatestDataRecordset.Close()

    End Sub


#End Region

End Class
