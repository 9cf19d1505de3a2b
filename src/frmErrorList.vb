' Shows records that failed validation (STATUS_AF = '0') for the record type named by ckFile, one
' page at a time in DataGridView1. When a row header is clicked, the error codes stored in that
' row's CODE_ID are looked up in l_configcheck and listed in ListView3. Every loader sets the same
' paging state (dtSource, pageSize, maxRec, PageCount, currentPage, recNo) and then calls
' LoadPage, which copies one page of rows into a new table. The page buttons change currentPage
' and recNo before they call LoadPage again. A double-click passes identifiers from the selected
' row back through shared variables and closes the form.
Imports MySql.Data.MySqlClient
Public Class frmErrorList
    ''' <summary>
    ''' Holds every row the last query returned; each page is copied out of this table, and it is
    ''' never bound to the grid directly.
    ''' </summary>
    Private dtSource As DataTable
    ''' <summary>
    ''' Number of pages, rounded up: 45 rows at 20 per page gives 45 \ 20 = 2, and the remainder 5
    ''' adds one page, so 3.
    ''' </summary>
    Private PageCount As Integer
    ''' <summary>
    ''' Total row count of dtSource; LoadPage uses it as the end of the last page.
    ''' </summary>
    Private maxRec As Integer
    ''' <summary>
    ''' Rows per page, read from txtPageSize each time data is loaded, so editing the box has no
    ''' effect until the next load.
    ''' </summary>
    Private pageSize As Integer
    ''' <summary>
    ''' One-based number of the page on screen; DisplayPageInfo shows it next to PageCount.
    ''' </summary>
    Private currentPage As Integer
    ''' <summary>
    ''' Zero-based index of the next dtSource row LoadPage will copy; after a page loads it points
    ''' just past that page's last row.
    ''' </summary>
    Private recNo As Integer

    Private Sub frmErrorList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows the record type the caller put in ckFile.
        Label3.Text = ckFile
        ' The panel of option buttons is hidden here and shown further down only for SERVICE.
        Me.Panel1.Visible = False

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim dsShow As DataSet
        ' Each branch picks the columns for one record type from the table "m_" plus ckFile in
        ' lower case, so "DIAGNOSIS_OPD" reads m_diagnosis_opd. Most lists start with CODE_ID and
        ' add CODE_ID again as ERROR_CODE, so the codes stay visible in a red column while the
        ' first copy is hidden. The column order matters because the double-click and row-header
        ' handlers read cells by position.
        If ckFile = "PERSON" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,CID,PID,HID,PRENAME,NAME,LNAME,HN,SEX,BIRTH,MSTATUS,OCCUPATION_OLD,OCCUPATION_NEW,RACE,NATION,RELIGION,EDUCATION,FSTATUS,FATHER,MOTHER,COUPLE,VSTATUS,MOVEIN,DISCHARGE,DDISCHARGE,ABOGROUP,RHGROUP,LABOR,PASSPORT,TYPEAREA,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "ADDRESS" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,ADDRESSTYPE,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSENO,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,MOBILE,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")


        ElseIf ckFile = "DEATH" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,HOSPDEATH,AN,SEQ,DDEATH,CDEATH_A,CDEATH_B,CDEATH_C,CDEATH_D,ODISEASE,CDEATH,PREGDEATH,PDEATH,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "CARD" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "DRUGALLERGY" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM,INFORMANT,INFORMHOSP,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "HOME" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,HID,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSE,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,LATITUDE,LONGITUDE,NFAMILY,LOCATYPE,VHVID,HEADID,TOILET,WATER,WATERTYPE,GARBAGE,HOUSING,DURABILITY,CLEANLINESS,VENTILATION,LIGHT,WATERTM,MFOOD,BCONTROL,ACONTROL,CHEMICAL,OUTDATE,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "SERVICE" Then
            ' SERVICE opens with the option panel so the user can move between the service and OPD
            ' tables through the opt handlers, which run the same paging setup.
            Me.Panel1.Visible = True
            optService.Checked = True

            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,HN,DATE_SERV,TIME_SERV,LOCATION,INTIME,INSTYPE,INSID,MAIN,TYPEIN,REFERINHOSP,CAUSEIN,CHIEFCOMP,SERVPLACE,BTEMP,SBP,DBP,PR,RR,TYPEOUT,REFEROUTHOSP,CAUSEOUT,COST,PRICE,PAYPRICE,ACTUALPAY,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "APPOINTMENT" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,AN,SEQ,DATE_SERV,CLINIC,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "ACCIDENT" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATETIME_SERV,DATETIME_AE,AETYPE,AEPLACE,TYPEIN_AE,TRAFFIC,VEHICLE,ALCOHOL,NACROTIC_DRUG,BELT,HELMET,AIRWAY,STOPBLEED,SPLINT,FLUID,URGENCY,COMA_EYE,COMA_SPEAK,COMA_MOVEMENT,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "DIAGNOSIS_OPD" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "PROCEDURE_OPD" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,PROCEDCODE,SERVICEPRICE,PROVIDER,D_UPDATE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "CHARGE_OPD" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,CHARGEITEM,CHARGELIST,QUANTITY,INSTYPE,COST,PRICE,PAYPRICE,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "CHARGE_IPD" Then
            dsShow = Lc_Business.SELECT_TABLE("HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,CHARGEITEM,CHARGELIST,QUANTITY,INSTYPE,COST,PRICE,PAYPRICE,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0' ")

        ElseIf ckFile = "SURVEILLANCE" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATE_SERV,AN,DATETIME_ADMIT,SYNDROME,DIAGCODE,CODE506,DIAGCODELAST,CODE506LAST,ILLDATE,ILLHOUSE,ILLVILLAGE,ILLTAMBON,ILLAMPUR,ILLCHANGWAT,LATITUDE,LONGITUDE,PTSTATUS,DATE_DEATH,COMPLICATION,ORGANISM,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "WOMEN" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,FPTYPE,NOFPCAUSE,TOTALSON,NUMBERSON,ABORTION,STILLBIRTH,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "FP" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATE_SERV,FPTYPE,FPPLACE,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "EPI" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "NUTRITION" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATE_SERV,NUTRITIONPLACE,WEIGHT,HEIGHT,HEADCIRCUM,CHILDDEVELOP,FOOD,BOTTLE,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "PRENATAL" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,GRAVIDA,LMP,EDC,VDRL_RESULT,HB_RESULT,HIV_RESULT,DATE_HCT,HCT_RESULT,THALASSEMIA,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "ANC" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,GRAVIDA,SEQ,DATE_SERV,ANCNO,GA,ANCRESULT,ANCPLACE,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "LABOR" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,GRAVIDA,LMP,EDC,BDATE,BRESULT,BPLACE,BHOSP,BTYPE,BDOCTOR,LBORN,SBORN,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "POSTNATAL" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,GRAVIDA,BDATE,PPCARE,PPPLACE,PPRESULT,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "NEWBORN" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,MPID,GRAVIDA,GA,BDATE,BTIME,BPLACE,BHOSP,BIRTHNO,BTYPE,BDOCTOR,BWEIGHT,ASPHYXIA,VITK,TSH,TSHRESULT,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "NEWBORNCARE" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,BDATE,BCARE,BCPLACE,BCARERESULT,FOOD,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")


        ElseIf ckFile = "NCDSCREEN" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY,WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "CHRONIC" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,DATE_DIAG,CHRONIC,HOSP_DX,HOSP_RX,DATE_DISCH,TYPEDISCH,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "CHRONICFU" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATE_SERV,WEIGHT,HEIGHT,WAIST_CM,SBP,DBP,FOOT,RETINA,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "LABFU" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "DENTAL" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATE_SERV,DENTTYPE,SERVPLACE,PTEETH,PCARIES,PFILLING,PEXTRACT,DTEETH,DCARIES,DFILLING,DEXTRACT,NEED_FLUORIDE,NEED_SCALING,NEED_SEALANT,NEED_PFILLING,NEED_DFILLING,NEED_PEXTRACT,NEED_DEXTRACT,NPROSTHESIS,PERMANENT_PERMA,PERMANENT_PROST,PROSTHESIS_PROST,GUM,SCHOOLTYPE,CLASS,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")
        ElseIf ckFile = "SPECIALPP" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "COMMUNITY_SERVICE" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATE_SERV,COMSERVICE,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "DISABILITY" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,DISABID,DISABTYPE,DISABCAUSE,DIAGCODE,DATE_DETECT,DATE_DISAB,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "REHABILITATION" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,AN,DATE_ADMIT,DATE_SERV,DATE_START,DATE_FINISH,REHABCODE,at_DEVICE,at_NO,REHABPLACE,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "VILLAGE" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,VID,NTRADITIONAL,NMONK,NRELIGIONLEADER,NBROADCAST,NRADIO,NPCHC,NCLINIC,NDRUGSTORE,NCHILDCENTER,NPSCHOOL,NSSCHOOL,NTEMPLE,NRELIGIOUSPLACE,NMARKET,NSHOP,NFOODSHOP,NSTALL,NRAINTANK,NCHICKENFARM,NPIGFARM,WASTEWATER,GARBAGE,NFACTORY,LATITUDE,LONGITUDE,OUTDATE,NUMACTUALLY,RISKTYPE,NUMSTATELESS,NEXERCISECLUB,NOLDERLYCLUB,NDISABLECLUB,NNUMBERONECLUB,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "COMMUNITY_ACTIVITY" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,VID,DATE_START,DATE_FINISH,COMACTIVITY,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "PROVIDER" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PROVIDER,REGISTERNO,COUNCIL,CID,PRENAME,NAME,LNAME,SEX,BIRTH,PROVIDERTYPE,STARTDATE,OUTDATE,MOVEFROM,MOVETO,D_UPDATE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0'  ")

        ElseIf ckFile = "FUNCTIONAL" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATE_SERV,FUNCTIONAL_TEST,TESTRESULT,DEPENDENT,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0' ")

        ElseIf ckFile = "ICF" Then
            dsShow = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,DISABID,SEQ,DATE_SERV,ICF,QUALIFIER,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower, " WHERE  STATUS_AF = '0' ")

        End If

        Windows.Forms.Cursor.Current = Cursors.Default

        ' Paging is set up only when rows came back; on an empty result the paging fields keep
        ' whatever values they had before.
        If dsShow.Tables(0).Rows.Count > 0 Then
            dtSource = dsShow.Tables(0)
            ' The text box value is converted to an integer by implicit conversion, so the box
            ' must contain a whole number.
            pageSize = Me.txtPageSize.Text
            maxRec = dsShow.Tables(0).Rows.Count
            PageCount = maxRec \ pageSize
            If maxRec Mod pageSize > 0 Then
                PageCount += 1
            End If

            ' Starting at page 1 with recNo 0 makes LoadPage copy rows 0 to pageSize - 1.
            currentPage = 1
            recNo = 0

            Label1.Text = "จำนวน " & dsShow.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Me.LoadPage()

            ' This runs after LoadPage because the grid's columns exist only once a page table is
            ' bound. The raw CODE_ID is hidden and the ERROR_CODE alias shows the same value.
            DataGridView1.Columns("CODE_ID").Visible = False

        Else
            DataGridView1.DataSource = Nothing
            Label1.Text = "จำนวน 0 รายการ"
            txtDisplayPageNo.Text = ""
        End If

        ' The detail list's columns are added once at load and are reused by every
        ' LoadValidateResult call.
        With ListView3
            .Columns.Add("ERROR CODE", 60, HorizontalAlignment.Center)
            .Columns.Add("คำอธิบาย", 400, HorizontalAlignment.Left)
            .Columns.Add("คำแนะนำ", 500, HorizontalAlignment.Left)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True
    End Sub
    ''' <summary>
    ''' Copies rows recNo up to destRecord - 1 from dtSource into a clone that has the same columns
    ''' but no rows, and binds the clone. For 45 rows at 20 per page, page 2 copies rows 20 to 39
    ''' and page 3 copies rows 40 to 44.
    ''' </summary>
    Private Sub LoadPage()
        Dim dtNew As DataTable = dtSource.Clone
        Dim destRecord As Integer
        ' The last page ends at maxRec rather than pageSize * currentPage, so a partial last page
        ' does not read past the table.
        If currentPage = PageCount Then
            destRecord = maxRec
        Else
            destRecord = pageSize * currentPage
        End If
        ' recNo moves forward with each copied row. It ends at destRecord, which is where
        ' btnNextPage expects the next page to start.
        For idx As Integer = recNo To destRecord - 1
            dtNew.ImportRow(dtSource.Rows(idx))
            recNo += 1
        Next
        DataGridView1.DataSource = dtNew

        DisplayPageInfo()
    End Sub

    ''' <summary>
    ''' Writes "page current / total" into txtDisplayPageNo.
    ''' </summary>
    Private Sub DisplayPageInfo()
        txtDisplayPageNo.Text = "หน้า " & currentPage.ToString & "/ " & PageCount.ToString
    End Sub

    ''' <summary>
    ''' Runs for each cell as it is painted. Changing e.Value alters only the displayed text; the
    ''' value in the bound page table stays as stored.
    ''' </summary>
    Private Sub dataGridView1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        If DataGridView1.Columns(e.ColumnIndex).Name = "ERROR_CODE" Then
            e.CellStyle.ForeColor = Color.Crimson
        End If
        ' CID, NAME and LNAME are shown through Decode. If Decode throws, or the value cannot be
        ' converted to a String, the cell shows a fixed error text instead of the raw value.
        If DataGridView1.Columns(e.ColumnIndex).Name = "CID" Then
            Try
                e.Value = Decode(CType(e.Value, String))
            Catch ex As Exception
                e.Value = "มีข้อผิดพลาด!!!"
            End Try
        End If
        If DataGridView1.Columns(e.ColumnIndex).Name = "NAME" Then
            Try
                e.Value = Decode(CType(e.Value, String))
            Catch ex As Exception
                e.Value = "มีข้อผิดพลาด!!!"
            End Try
        End If
        If DataGridView1.Columns(e.ColumnIndex).Name = "LNAME" Then
            Try
                e.Value = Decode(CType(e.Value, String))
            Catch ex As Exception
                e.Value = "มีข้อผิดพลาด!!!"
            End Try
        End If

        ' The check avoids setting the mode again on every formatting call; the first call
        ' switches the grid to size columns to their content.
        If DataGridView1.AutoSizeColumnsMode <> DataGridViewAutoSizeColumnsMode.AllCells Then DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
    End Sub

    ''' <summary>
    ''' Copies identifiers from the selected row into the shared variables pPID, sGRAVIDA and sSEQ,
    ''' then closes the form. If several rows are selected, the last one in grid order wins; if none
    ''' is selected, the variables keep their earlier values.
    ''' </summary>
    Private Sub DataGridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.DoubleClick
        For Each loopRow As DataGridViewRow In DataGridView1.Rows
            ' Cells are read by position, so these indexes depend on the column lists in the load
            ' queries. For NEWBORN, cell 3 is MPID and cell 4 is GRAVIDA.
            If ckFile = "NEWBORN" Then
                If loopRow.Selected Then
                    pPID = loopRow.Cells(3).Value.ToString()
                    sGRAVIDA = loopRow.Cells(4).Value.ToString()
                End If
            ElseIf ckFile = "PRENATAL" Or ckFile = "ANC" Or ckFile = "LABOR" Then
                ' In the PRENATAL, ANC and LABOR queries, cell 2 is PID and cell 3 is GRAVIDA.
                If loopRow.Selected Then
                    pPID = loopRow.Cells(2).Value.ToString()
                    sGRAVIDA = loopRow.Cells(3).Value.ToString()
                End If
            Else
                ' Every other type stores cell 2 as the PID and cell 3 as the SEQ. In SERVICE, for
                ' example, these are the PID and SEQ columns.
                If loopRow.Selected Then
                    pPID = loopRow.Cells(2).Value.ToString()
                    sSEQ = loopRow.Cells(3).Value.ToString()
                End If
            End If
        Next

        Me.Close()
    End Sub


    ''' <summary>
    ''' Cell 0 is the hidden CODE_ID, which holds the row's error codes. Each selected row is passed
    ''' to LoadValidateResult, and each call clears the list first, so only the last selected row's
    ''' codes remain.
    ''' </summary>
    Private Sub DataGridView1_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.RowHeaderMouseClick
        Dim strErrorList As String = ""

        For Each loopRow As DataGridViewRow In DataGridView1.Rows
            If loopRow.Selected Then
                strErrorList = loopRow.Cells(0).Value.ToString
                LoadValidateResult(strErrorList)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Splits a comma-separated code list such as "E1,E2" and runs one l_configcheck query for each
    ''' code, adding each result to ListView3. The list is cleared before the empty-string check, so
    ''' an empty CODE_ID leaves it blank.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Try
            ListView3.Items.Clear()

            Dim ds As DataSet

            If strVal = "" Then
                Exit Sub
            End If

            ' Pieces are used exactly as split, so spaces around a comma stay part of the code and
            ' an empty piece between two commas is looked up as ''.
            For Each ErrorField As String In strVal.Split(New Char() {","c})
                ' Backslashes are doubled first, then single quotes are doubled, so a code
                ' containing either character stays inside the quoted SQL literal.
                ds = Lc_Business.SELECT_TABLE("ERROR_CODE,ERROR_DESC,ERROR_REMARK", "l_configcheck", " WHERE ERROR_CODE = '" & ErrorField.Replace("\", "\\").Replace("'", "''") & "'")

                ' Results are added to the list, so the descriptions for all codes build up in the
                ' order the codes were split.
                DisplayData3(ds)
            Next

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds each returned row as an item holding ERROR_CODE, ERROR_DESC and ERROR_REMARK, in the
    ''' same order as the columns created at load.
    ''' </summary>
    Private Sub DisplayData3(ByVal ds As DataSet)
        Dim FieldArr() As String = Nothing
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try

            Dim rowTemp As DataRow
            Dim itmx As ListViewItem
            Dim itms As ListViewItem.ListViewSubItem
            ' BeginUpdate and EndUpdate stop the list from redrawing after every added item.
            ListView3.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                rowTemp = ds.Tables(0).Rows(i)

                'Add data to rows
                itmx = ListView3.Items.Add(rowTemp("ERROR_CODE"))
                itms = itmx.SubItems.Add(rowTemp("ERROR_DESC"))
                itms = itmx.SubItems.Add(rowTemp("ERROR_REMARK"))

                ' itmx.Index is the item's position in the whole list, so the striping carries on
                ' across results from different codes. Items 0, 2 and 4 get the tint, whichever
                ' query added them.
                If itmx.Index Mod 2 = 0 Then
                    itmx.BackColor = Color.MintCream
                End If
            Next

            ListView3.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads m_diagnosis_opd, the same table and columns that the DIAGNOSIS_OPD load branch uses,
    ''' and resets paging to page 1.
    ''' </summary>
    Private Sub optDiag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDiag.Click
        ' The grid is unbound first, so an empty result leaves it blank instead of showing the
        ' previous table.
        DataGridView1.DataSource = Nothing

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim dsShow As DataSet = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_diagnosis_opd", " WHERE  STATUS_AF = '0'  ")

        ' Unlike the load event, this sets the paging state before checking the row count. With
        ' zero rows, maxRec and PageCount both become 0.
        dtSource = dsShow.Tables(0)
        pageSize = Me.txtPageSize.Text
        maxRec = dsShow.Tables(0).Rows.Count
        PageCount = maxRec \ pageSize
        If maxRec Mod pageSize > 0 Then
            PageCount += 1
        End If
        currentPage = 1
        recNo = 0

        If dsShow.Tables(0).Rows.Count > 0 Then

            Label1.Text = "จำนวน " & dsShow.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Me.LoadPage()

            DataGridView1.Columns("CODE_ID").Visible = False
        Else
            Label1.Text = "จำนวน 0 รายการ"
            txtDisplayPageNo.Text = ""
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads m_procedure_opd with the PROCEDURE_OPD column list and restarts paging from the first
    ''' row.
    ''' </summary>
    Private Sub optProced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optProced.Click
        DataGridView1.DataSource = Nothing

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim dsShow As DataSet = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,PROCEDCODE,SERVICEPRICE,PROVIDER,D_UPDATE", "m_procedure_opd", " WHERE  STATUS_AF = '0'  ")

        dtSource = dsShow.Tables(0)
        pageSize = Me.txtPageSize.Text
        maxRec = dsShow.Tables(0).Rows.Count
        PageCount = maxRec \ pageSize
        If maxRec Mod pageSize > 0 Then
            PageCount += 1
        End If
        currentPage = 1
        recNo = 0

        If dsShow.Tables(0).Rows.Count > 0 Then

            Label1.Text = "จำนวน " & dsShow.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Me.LoadPage()

            DataGridView1.Columns("CODE_ID").Visible = False
        Else
            Label1.Text = "จำนวน 0 รายการ"
            txtDisplayPageNo.Text = ""
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads m_charge_opd with the CHARGE_OPD column list and restarts paging from the first row.
    ''' </summary>
    Private Sub optCharge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCharge.Click
        DataGridView1.DataSource = Nothing

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim dsShow As DataSet = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,CHARGEITEM,CHARGELIST,QUANTITY,INSTYPE,COST,PRICE,PAYPRICE,D_UPDATE,CODE_ID AS ERROR_CODE", "m_charge_opd", " WHERE  STATUS_AF = '0'  ")

        dtSource = dsShow.Tables(0)
        pageSize = Me.txtPageSize.Text
        maxRec = dsShow.Tables(0).Rows.Count
        PageCount = maxRec \ pageSize
        If maxRec Mod pageSize > 0 Then
            PageCount += 1
        End If
        currentPage = 1
        recNo = 0

        If dsShow.Tables(0).Rows.Count > 0 Then

            Label1.Text = "จำนวน " & dsShow.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Me.LoadPage()

            DataGridView1.Columns("CODE_ID").Visible = False
        Else
            Label1.Text = "จำนวน 0 รายการ"
            txtDisplayPageNo.Text = ""
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reloads m_service with the same columns the SERVICE load branch uses; this is also the
    ''' option the form checks when it opens.
    ''' </summary>
    Private Sub optService_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optService.Click
        DataGridView1.DataSource = Nothing

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim dsShow As DataSet = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,HN,DATE_SERV,TIME_SERV,LOCATION,INTIME,INSTYPE,INSID,MAIN,TYPEIN,REFERINHOSP,CAUSEIN,CHIEFCOMP,SERVPLACE,BTEMP,SBP,DBP,PR,RR,TYPEOUT,REFEROUTHOSP,CAUSEOUT,COST,PRICE,PAYPRICE,ACTUALPAY,D_UPDATE,CODE_ID AS ERROR_CODE", "m_service", " WHERE  STATUS_AF = '0'  ")

        dtSource = dsShow.Tables(0)
        pageSize = Me.txtPageSize.Text
        maxRec = dsShow.Tables(0).Rows.Count
        PageCount = maxRec \ pageSize
        If maxRec Mod pageSize > 0 Then
            PageCount += 1
        End If
        currentPage = 1
        recNo = 0

        If dsShow.Tables(0).Rows.Count > 0 Then

            Label1.Text = "จำนวน " & dsShow.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Me.LoadPage()

            DataGridView1.Columns("CODE_ID").Visible = False
        Else
            Label1.Text = "จำนวน 0 รายการ"
            txtDisplayPageNo.Text = ""
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads m_accident with the ACCIDENT column list and restarts paging from the first row.
    ''' </summary>
    Private Sub optAccident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAccident.Click
        DataGridView1.DataSource = Nothing

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim dsShow As DataSet = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATETIME_SERV,DATETIME_AE,AETYPE,AEPLACE,TYPEIN_AE,TRAFFIC,VEHICLE,ALCOHOL,NACROTIC_DRUG,BELT,HELMET,AIRWAY,STOPBLEED,SPLINT,FLUID,URGENCY,COMA_EYE,COMA_SPEAK,COMA_MOVEMENT,D_UPDATE,CODE_ID AS ERROR_CODE", "m_accident", " WHERE  STATUS_AF = '0'  ")

        dtSource = dsShow.Tables(0)
        pageSize = Me.txtPageSize.Text
        maxRec = dsShow.Tables(0).Rows.Count
        PageCount = maxRec \ pageSize
        If maxRec Mod pageSize > 0 Then
            PageCount += 1
        End If
        currentPage = 1
        recNo = 0

        If dsShow.Tables(0).Rows.Count > 0 Then

            Label1.Text = "จำนวน " & dsShow.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Me.LoadPage()

            DataGridView1.Columns("CODE_ID").Visible = False
        Else
            Label1.Text = "จำนวน 0 รายการ"
            txtDisplayPageNo.Text = ""
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads m_drug_opd. No load branch covers this table, so the option panel is the only way to
    ''' reach it.
    ''' </summary>
    Private Sub optDrug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDrug.Click
        DataGridView1.DataSource = Nothing

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim dsShow As DataSet = Lc_Business.SELECT_TABLE("CODE_ID,HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_drug_opd", " WHERE  STATUS_AF = '0'")

        dtSource = dsShow.Tables(0)
        pageSize = Me.txtPageSize.Text
        maxRec = dsShow.Tables(0).Rows.Count
        PageCount = maxRec \ pageSize
        If maxRec Mod pageSize > 0 Then
            PageCount += 1
        End If
        currentPage = 1
        recNo = 0

        If dsShow.Tables(0).Rows.Count > 0 Then

            Label1.Text = "จำนวน " & dsShow.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Me.LoadPage()

            DataGridView1.Columns("CODE_ID").Visible = False
        Else
            Label1.Text = "จำนวน 0 รายการ"
            txtDisplayPageNo.Text = ""
        End If

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Going back to page 1 requires recNo = 0, because LoadPage copies from recNo onwards.
    ''' </summary>
    Private Sub btnFirstPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirstPage.Click
        If currentPage = 1 Then
            MessageBox.Show("คุณอยู่หน้าแรกแล้ว!")
            Exit Sub
        End If
        currentPage = 1
        recNo = 0
        LoadPage()
    End Sub

    ''' <summary>
    ''' recNo equals maxRec only when the last page is already loaded, because LoadPage leaves recNo
    ''' at the end of what it copied.
    ''' </summary>
    Private Sub btnLastPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLastPage.Click
        If recNo = maxRec Then
            MessageBox.Show("คุณอยู่หน้าสุดท้ายแล้ว!")
            Exit Sub
        End If
        currentPage = PageCount
        ' The last page starts after all the full pages: 45 rows at 20 per page gives PageCount 3
        ' and start index 20 * 2 = 40.
        recNo = pageSize * (currentPage - 1)
        LoadPage()
    End Sub

    ''' <summary>
    ''' Nothing is reset here; the handler depends on recNo already pointing at the first row of the
    ''' next page, where the previous LoadPage left it.
    ''' </summary>
    Private Sub btnNextPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextPage.Click
        If pageSize = 0 Then
            MessageBox.Show("Set the Page Size, and then click the ""Fill Grid"" button!")
            Exit Sub
        End If
        currentPage += 1
        ' currentPage is clamped to PageCount. If the last page is already loaded, the handler
        ' reports this and stops; otherwise LoadPage copies the remaining rows.
        If currentPage > PageCount Then
            currentPage = PageCount
            If recNo = maxRec Then
                MessageBox.Show("คุณอยู่หน้าสุดท้ายแล้ว!")
                Exit Sub
            End If
        End If
        LoadPage()
    End Sub

    ''' <summary>
    ''' Moves back one page and sets recNo to the start of that page, because recNo points past the
    ''' current page after a load. From page 3 at 20 per page, the start becomes 20 * 1 = 20.
    ''' </summary>
    Private Sub btnPreviousPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreviousPage.Click
        If currentPage = PageCount AndAlso currentPage > 1 Then
            recNo = pageSize * (currentPage - 2)
        End If
        currentPage -= 1
        ' On page 1 the decrement goes to 0, so currentPage is set back to 1 and the grid is left
        ' as it is.
        If currentPage < 1 Then
            MessageBox.Show("คุณอยู่หน้าแรกแล้ว!")
            currentPage = 1
            Exit Sub
        End If
        recNo = pageSize * (currentPage - 1)
        LoadPage()
    End Sub
End Class
