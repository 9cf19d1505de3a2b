''' <summary>
''' Lists the records marked with STATUS_AF '8' across many data tables and lets the user put one
''' back. On load, a timer that fires once reads the table names from l_table43 and fills ListView1
''' with each table and its count of such records. Clicking a table stores its name in ckFile, and
''' ShowData loads that table's marked rows into DataGridView1, where CellFormatting colours the
''' error column and runs CID, NAME and LNAME through Decode for display. Clicking a row header
''' copies that row's ROWID into tmpROWID and enables cmdRestore, which, after confirmation, sets
''' the row's STATUS_AF to '2', stamps D_UPDATE and USER_REC, and reloads the grid. The steps must
''' come in this order: pick a table, then click a row header, then restore.
''' </summary>
Public Class frmDataCancel
    ''' <summary>
    ''' Holds the ROWID of the row picked by the last row-header click, and cmdRestore uses it as
    ''' the update key. Nothing clears it when the user switches tables, so it keeps its last value
    ''' until another row header is clicked.
    ''' </summary>
    Private tmpROWID As String = ""

    Private Sub frmDataCancel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Restore stays disabled until a row header is clicked, so it cannot run before tmpROWID
        ' has been taken from a grid row.
        cmdRestore.Enabled = False

        With ListView1
            ' The first column shows each item's text, the table name, and the second shows its
            ' single sub-item, the record count, right-aligned to suit numbers.
            .Columns.Add("ชื้อแฟ้ม", 180, HorizontalAlignment.Center)
            .Columns.Add("จำนวนข้อมูล", 100, HorizontalAlignment.Right)
        End With

        ' The added columns only appear in Details view, and GridLines draws the cell borders
        ' between them.
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' The table scan runs in Timer1_Tick rather than here, so it happens after Load has
        ' returned, when the timer first fires.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' A new Interval only affects later ticks, and the handler disables the timer before it
        ' returns, so the scan below runs once each time the form loads.
        Timer1.Interval = 100

        Dim ds As DataSet
        ' Reads the M_TABLE column of l_table43, sorted by name, and each value names one data
        ' table to count. If this returns no rows, the list stays empty.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE", "l_table43", "ORDER BY M_TABLE")

        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                ' Builds the physical table name the same way ShowData does, with an "m_" prefix
                ' and lower case, so "PERSON" becomes "m_person".
                Dim vTable As String = "m_" & ds.Tables(0).Rows(i).Item("M_TABLE").ToString.ToLower

                Dim ds1 As DataSet
                ' COUNT(*) returns one row even when nothing matches, so a table with no marked
                ' records still gets a line that shows 0.
                ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT", vTable, " WHERE STATUS_AF = '8' ")

                If ds1.Tables(0).Rows.Count = 1 Then
                    Dim row As New ListViewItem

                    ' Without this the sub-items would take the item's own style, and the
                    ' per-sub-item BackColor set below would not show.
                    row.UseItemStyleForSubItems = False
                    ' The text keeps the M_TABLE value exactly as stored, without lowercasing.
                    ' ListView1_Click passes it to ShowData, whose branches compare it with
                    ' upper-case names such as "PERSON", so only a name stored in that exact form
                    ' loads rows.
                    row.Text = ds.Tables(0).Rows(i).Item("M_TABLE")
                    ' The count is shown with thousands separators, so 12345 is displayed as
                    ' "12,345".
                    row.SubItems.Add(CInt(ds1.Tables(0).Rows(0).Item("C_COUNT")).ToString("#,##0"))

                    'สีเขียวอ่อน
                    ListView1.Items.Add(row)
                    ' The stripe is decided by row.Index, which the item only has once it is in
                    ' the list, so the Add has to come first. Index 0, 2 and 4 (the first, third
                    ' and fifth lines) turn Honeydew, and the other lines keep the default
                    ' background.
                    For ii = 0 To ListView1.Items.Count - 1
                        If row.Index Mod 2 = 0 Then
                            'Row ที่เป็นเลขคี่
                            row.BackColor = Color.Honeydew
                            row.SubItems(0).BackColor = Color.Honeydew
                            row.SubItems(1).BackColor = Color.Honeydew
                        End If
                    Next

                End If
            Next
        End If


        ' Turning the timer off here is what makes the scan run once; it runs again only when Load
        ' enables the timer again.
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Picks a column list according to ckFile, reads the matching "m_" table for rows with
    ''' STATUS_AF '8', newest D_UPDATE first, and binds the result to the grid. Every list starts
    ''' with ROWID, which RowHeaderMouseClick reads from cell 0, and ends with CODE_ID aliased as
    ''' ERROR_CODE, which CellFormatting colours. ListView1_Click calls it, and cmdRestore calls it
    ''' again after an update.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet

        Dim where As String = ""
        If iFileID <> "" Then where = " AND FILE_ID = '" & iFileID & "'"

        ' Each branch reads "m_" plus ckFile in lower case, so "PERSON" reads m_person. A ckFile
        ' that matches none of these names runs no query at all.
        If ckFile = "PERSON" Then
            ' PERSON is one of the lists that carry CID, NAME and LNAME, and CellFormatting runs
            ' those three columns through Decode for display.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,CID,PID,HID,PRENAME,NAME,LNAME,HN,SEX," _
                                           & "BIRTH,MSTATUS,OCCUPATION_OLD,OCCUPATION_NEW,RACE,NATION,RELIGION,EDUCATION,FSTATUS," _
                                           & "FATHER,MOTHER,COUPLE,VSTATUS,MOVEIN,DISCHARGE,DDISCHARGE,ABOGROUP,RHGROUP," _
                                           & "LABOR,PASSPORT,TYPEAREA,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                           "WHERE STATUS_AF = '8' ORDER BY D_UPDATE DESC ")

        ElseIf ckFile = "ADDRESS" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,ADDRESSTYPE,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO," _
                                            & "HOUSENO,SOISUB,SOIMAIN,ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR," _
                                            & "CHANGWAT,TELEPHONE,MOBILE,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "DEATH" Then
            ' Like every other branch, this one keeps only STATUS_AF '8' rows and sorts them by
            ' D_UPDATE descending, so the newest record is on top.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,HOSPDEATH,AN,SEQ,DDEATH,CDEATH_A," _
                                          & "CDEATH_B,CDEATH_C,CDEATH_D,ODISEASE,CDEATH,PREGDEATH,PDEATH,PROVIDER," _
                                          & "D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                          "WHERE STATUS_AF = '8' ORDER BY D_UPDATE DESC ")

        ElseIf ckFile = "CARD" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE," _
                                           & "MAIN,SUB,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                           "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "DRUGALLERGY" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM," _
                                            & "INFORMANT,INFORMHOSP,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "HOME" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,HID,HOUSE_ID,HOUSETYPE,ROOMNO,CONDO,HOUSE,SOISUB,SOIMAIN," _
                                           & "ROAD,VILLANAME,VILLAGE,TAMBON,AMPUR,CHANGWAT,TELEPHONE,LATITUDE,LONGITUDE," _
                                           & "NFAMILY,LOCATYPE,VHVID,HEADID,TOILET,WATER,WATERTYPE,GARBAGE,HOUSING," _
                                           & "DURABILITY,CLEANLINESS,VENTILATION,LIGHT,WATERTM,MFOOD,BCONTROL,ACONTROL," _
                                           & "CHEMICAL,OUTDATE,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                           " WHERE STATUS_AF = '8' ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "SERVICE" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,HN,SEQ,DATE_SERV,TIME_SERV,LOCATION,INTIME,INSTYPE," _
                                           & "INSID,MAIN,TYPEIN,REFERINHOSP,CAUSEIN,CHIEFCOMP,SERVPLACE,BTEMP," _
                                           & "SBP,DBP,PR,RR,TYPEOUT,REFEROUTHOSP,CAUSEOUT,COST,PRICE,PAYPRICE,ACTUALPAY," _
                                           & "D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                           "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "APPOINTMENT" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,AN,SEQ,DATE_SERV,CLINIC,APDATE,APTYPE," _
                                           & "APDIAG,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                           "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "ACCIDENT" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,DATETIME_SERV,DATETIME_AE,AETYPE," _
                                           & "AEPLACE,TYPEIN_AE,TRAFFIC,VEHICLE,ALCOHOL,NACROTIC_DRUG,BELT,HELMET," _
                                           & "AIRWAY,STOPBLEED,SPLINT,FLUID,URGENCY,COMA_EYE,COMA_SPEAK,COMA_MOVEMENT," _
                                           & "D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                           "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "DIAGNOSIS_OPD" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,DATE_SERV,DIAGTYPE,DIAGCODE,CLINIC,PROVIDER," _
                                            & "D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "DIAGNOSIS_IPD" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,AN,DATETIME_ADMIT,WARDDIAG,DIAGTYPE,DIAGCODE,PROVIDER," _
                                           & "D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                           "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "PROCEDURE_OPD" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,PROCEDCODE,SERVICEPRICE,PROVIDER," _
                                            & "D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "PROCEDURE_IPD" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,PROCEDCODE," _
                                           & "TIMESTART,TIMEFINISH,SERVICEPRICE,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                           "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "CHARGE_OPD" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,CHARGEITEM,CHARGELIST,QUANTITY," _
                                            & "INSTYPE,COST,PRICE,PAYPRICE,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "CHARGE_IPD" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,CHARGEITEM,CHARGELIST," _
                                            & "QUANTITY,INSTYPE,COST,PRICE,PAYPRICE,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "SURVEILLANCE" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,DATE_SERV,AN,DATETIME_ADMIT,SYNDROME,DIAGCODE," _
                                          & "CODE506,DIAGCODELAST,CODE506LAST,ILLDATE,ILLHOUSE,ILLVILLAGE,ILLTAMBON," _
                                            & "ILLAMPUR,ILLCHANGWAT,LATITUDE,LONGITUDE,PTSTATUS,DATE_DEATH," _
                                            & "COMPLICATION,ORGANISM,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "WOMEN" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,FPTYPE,NOFPCAUSE,TOTALSON,NUMBERSON,ABORTION,STILLBIRTH," _
                                            & "D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "FP" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,DATE_SERV,FPTYPE,FPPLACE,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "EPI" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,DATE_SERV,VACCINETYPE,VACCINEPLACE,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "NUTRITION" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,DATE_SERV,NUTRITIONPLACE,WEIGHT,HEIGHT,HEADCIRCUM," _
                                            & "CHILDDEVELOP,FOOD,BOTTLE,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "PRENATAL" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,GRAVIDA,LMP,EDC,VDRL_RESULT,HB_RESULT,HIV_RESULT," _
                                            & "DATE_HCT,HCT_RESULT,THALASSEMIA,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "ANC" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,DATE_SERV,GRAVIDA,ANCNO,GA,ANCRESULT,ANCPLACE,PROVIDER," _
                                            & "D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "LABOR" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,GRAVIDA,LMP,EDC,BDATE,BRESULT,BPLACE,BHOSP,BTYPE," _
                                            & "BDOCTOR,LBORN,SBORN,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "POSTNATAL" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,GRAVIDA,BDATE,PPCARE,PPPLACE,PPRESULT,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "NEWBORN" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,MPID,GRAVIDA,GA,BDATE,BTIME,BPLACE,BHOSP,BIRTHNO,BTYPE," _
                                            & "BDOCTOR,BWEIGHT,ASPHYXIA,VITK,TSH,TSHRESULT,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "NEWBORNCARE" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,BDATE,BCARE,BCPLACE,BCARERESULT,FOOD,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "NCDSCREEN" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,SMOKE,ALCOHOL,DMFAMILY,HTFAMILY," _
                                          & "WEIGHT,HEIGHT,WAIST_CM,SBP_1,DBP_1,SBP_2,DBP_2,BSLEVEL,BSTEST,SCREENPLACE," _
                                          & "PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                          "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "CHRONIC" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,DATE_DIAG,CHRONIC,HOSP_DX,HOSP_RX,DATE_DISCH,TYPEDISCH," _
                                            & "D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "CHRONICFU" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,DATE_SERV,WEIGHT,HEIGHT,WAIST_CM,SBP,DBP," _
                                            & "FOOT,RETINA,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "LABFU" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "DENTAL" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,DATE_SERV,DENTTYPE,SERVPLACE,PTEETH,PCARIES," _
                                          & "PFILLING,PEXTRACT,DTEETH,DCARIES,DFILLING,DEXTRACT,NEED_FLUORIDE," _
                                          & "NEED_SCALING,NEED_SEALANT,NEED_PFILLING,NEED_DFILLING,NEED_PEXTRACT," _
                                          & "NEED_DEXTRACT,NPROSTHESIS,PERMANENT_PERMA,PERMANENT_PROST,PROSTHESIS_PROST," _
                                          & "GUM,SCHOOLTYPE,CLASS,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "SPECIALPP" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,DATE_SERV,SERVPLACE,PPSPECIAL,PPSPLACE,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "COMMUNITY_SERVICE" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,DATE_SERV,COMSERVICE,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "DISABILITY" Then
            ' In this list DISABID comes before PID, but ROWID still comes first, which keeps cell
            ' 0 as the row key.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,DISABID,PID,DISABTYPE,DISABCAUSE,DIAGCODE,DATE_DETECT,DATE_DISAB,D_UPDATE,CODE_ID AS ERROR_CODE", _
                                          "m_" & ckFile.ToLower & "", _
                                          "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "REHABILITATION" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,AN,DATE_ADMIT,DATE_SERV,DATE_START,DATE_FINISH,REHABCODE," _
                                            & "at_DEVICE,at_NO,REHABPLACE,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                            "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "VILLAGE" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,VID,NTRADITIONAL,NMONK,NRELIGIONLEADER,NBROADCAST,NRADIO," _
                                          & "NPCHC,NCLINIC,NDRUGSTORE,NCHILDCENTER,NPSCHOOL,NSSCHOOL,NTEMPLE,NRELIGIOUSPLACE," _
                                          & "NMARKET,NSHOP,NFOODSHOP,NSTALL,NRAINTANK,NCHICKENFARM,NPIGFARM,WASTEWATER," _
                                          & "GARBAGE,NFACTORY,LATITUDE,LONGITUDE,OUTDATE,NUMACTUALLY,RISKTYPE,NUMSTATELESS," _
                                          & "NEXERCISECLUB,NOLDERLYCLUB,NDISABLECLUB,NNUMBERONECLUB,D_UPDATE,CODE_ID AS ERROR_CODE", _
                                          "m_" & ckFile.ToLower & "", _
                                          "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "COMMUNITY_ACTIVITY" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,VID,DATE_START,DATE_FINISH,COMACTIVITY,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", _
                                          "m_" & ckFile.ToLower & "", _
                                          "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")


        ElseIf ckFile = "PROVIDER" Then
            ' PROVIDER also carries CID, NAME and LNAME, so its names are decoded for display in
            ' the same way as PERSON's.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PROVIDER,REGISTERNO,COUNCIL,CID,PRENAME,NAME,LNAME,SEX,BIRTH," _
                                            & "PROVIDERTYPE,STARTDATE,OUTDATE,MOVEFROM,MOVETO,D_UPDATE,CODE_ID AS ERROR_CODE", _
                                          "m_" & ckFile.ToLower & "", _
                                          "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "DRUG_OPD" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,DATE_SERV,CLINIC,DIDSTD,DNAME,AMOUNT,UNIT," _
                                            & "UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", _
                                          "m_" & ckFile.ToLower & "", _
                                          "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "DRUG_IPD" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,AN,DATETIME_ADMIT,WARDSTAY,TYPEDRUG,DIDSTD,DNAME,DATESTART," _
                                            & "DATEFINISH,AMOUNT,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", _
                                            "m_" & ckFile.ToLower & "", _
                                          "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "ADMISSION" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,AN,DATETIME_ADMIT,WARDADMIT,INSTYPE,TYPEIN,REFERINHOSP," _
                                            & "CAUSEIN,ADMITWEIGHT,ADMITHEIGHT,DATETIME_DISCH,WARDDISCH,DISCHSTATUS,DISCHTYPE," _
                                            & "REFEROUTHOSP,CAUSEOUT,COST,PRICE,PAYPRICE,ACTUALPAY,PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", _
                                          "m_" & ckFile.ToLower & "", _
                                          "WHERE STATUS_AF = '8'  ORDER BY D_UPDATE DESC")

        ElseIf ckFile = "FUNCTIONAL" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,PID,SEQ,DATE_SERV,FUNCTIONAL_TEST,TESTRESULT,DEPENDENT," _
                                             & "PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                             " WHERE STATUS_AF = '8' ORDER BY D_UPDATE DESC ")

        ElseIf ckFile = "ICF" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,HOSPCODE,DISABID,PID,SEQ,DATE_SERV,ICF,QUALIFIER," _
                                             & "PROVIDER,D_UPDATE,CODE_ID AS ERROR_CODE", "m_" & ckFile.ToLower & "", _
                                             " WHERE STATUS_AF = '8' ORDER BY D_UPDATE DESC ")

        End If

        ' The label shows the row count with separators, so 1500 rows are displayed as "จำนวน
        ' 1,500 รายการ".
        If ds.Tables(0).Rows.Count > 0 Then
            Label9.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            DataGridView1.DataSource = ds.Tables(0)
        Else
            Label9.Text = "จำนวน 0 รายการ"
            ' Unbinding removes the previous table's rows and columns, so an empty result does not
            ' leave old data on screen.
            DataGridView1.DataSource = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Runs for each cell as it is displayed. Changing e.Value only alters the shown text, and the
    ''' bound DataTable keeps the stored value. Column names match the DataTable's columns because
    ''' the grid builds its columns from the bound table.
    ''' </summary>
    Private Sub dataGridView1_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        ' The ERROR_CODE column exists only because every query in ShowData aliases CODE_ID to
        ' that name.
        If DataGridView1.Columns(e.ColumnIndex).Name = "ERROR_CODE" Then
            e.CellStyle.ForeColor = Color.Crimson
        End If

        If DataGridView1.Columns(e.ColumnIndex).Name = "CID" Then
            ' Decode is called on each display of the cell. Any exception it throws is caught
            ' here, and the cell shows an error marker in place of the value.
            Try
                e.Value = Decode(e.Value)
            Catch ex As Exception
                e.Value = "มีข้อผิดพลาด!!!"
            End Try
        End If

        ' NAME gets the same treatment as CID, with the same error marker when Decode fails.
        If DataGridView1.Columns(e.ColumnIndex).Name = "NAME" Then
            Try
                e.Value = Decode(e.Value)
            Catch ex As Exception
                e.Value = "มีข้อผิดพลาด!!!"
            End Try
        End If

        ' LNAME is handled the same way, which completes the three columns that PERSON and
        ' PROVIDER carry.
        If DataGridView1.Columns(e.ColumnIndex).Name = "LNAME" Then
            Try
                e.Value = Decode(e.Value)
            Catch ex As Exception
                e.Value = "มีข้อผิดพลาด!!!"
            End Try
        End If

        ' Setting the mode again re-measures every cell (and so formats it again) under Mono; .NET skips an unchanged mode.
        If Me.DataGridView1.AutoSizeColumnsMode <> DataGridViewAutoSizeColumnsMode.AllCells Then Me.DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
    End Sub

    ''' <summary>
    ''' Clears the grid first, then sets ckFile from each selected item in turn, so the last
    ''' selected item wins. If nothing is selected, ckFile keeps its earlier value and ShowData
    ''' reloads that table.
    ''' </summary>
    Private Sub ListView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.Click
        DataGridView1.DataSource = Nothing

        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim vRow As ListViewItem = ListView1.SelectedItems(i)
            ' Sub-item 0 is the item's own text, which is the M_TABLE name written by Timer1_Tick.
            ckFile = vRow.SubItems(0).Text
        Next

        ShowData()
    End Sub

    ''' <summary>
    ''' Checks every row, and the last selected row in grid order sets tmpROWID from cell 0. That
    ''' cell is ROWID because every column list in ShowData starts with it. The handler never reads
    ''' e, which is what lets the MouseClick handler pass Nothing.
    ''' </summary>
    Private Sub DataGridView1_RowHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.RowHeaderMouseClick
        For Each row As DataGridViewRow In DataGridView1.Rows
            If row.Selected = True Then
                tmpROWID = row.Cells.Item(0).Value.ToString
            End If
        Next
        ' The button is enabled on every row-header click, whether or not this particular click
        ' changed tmpROWID.
        cmdRestore.Enabled = True
    End Sub

    ''' <summary>Mono's DataGridView raises no RowHeaderMouseClick: there a row header click comes as a MouseClick.</summary>
    Private Sub DataGridView1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseClick
        ' HitTest at the click position forwards only clicks on a row header, and clicks on
        ' ordinary cells are ignored. Passing Nothing works because the called handler never reads
        ' its event argument.
        If DataGridView1.HitTest(e.X, e.Y).Type = DataGridViewHitTestType.RowHeader Then DataGridView1_RowHeaderMouseClick(sender, Nothing)
    End Sub

    Private Sub cmdRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRestore.Click
        ' Only Yes continues. No returns with nothing changed, leaving the button enabled and
        ' tmpROWID as it was.
        If MessageBox.Show("ยืนยันการนำกลับข้อมูล? กด Yes หากต้องการนำกลับ กด No หากไม่ต้องการนำกลับ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.Yes Then
            ' Takes the first four characters of MySQL_Sysdate as a number, subtracts 543, and
            ' appends the next ten characters. A leading "2566" becomes 2023, and the & turns the
            ' Double back into text without decimals.
            Dim D_Update As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

            ' Updates the row whose ROWID equals tmpROWID, setting STATUS_AF to '2', D_UPDATE to
            ' the value just built, and USER_REC to the current user. The user ID and the ROWID go
            ' through SqlText because each is placed inside a single-quoted SQL literal.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_" & ckFile, " STATUS_AF = '2', D_UPDATE = '" & D_Update & "',USER_REC = '" & SqlText(vUSERID) & "' ", "ROWID = '" & SqlText(tmpROWID) & "'")

            ' Disabling the button means another restore needs a new row-header click. The reload
            ' that follows drops the restored row, because it no longer has STATUS_AF '8'.
            cmdRestore.Enabled = False

            ShowData()
        Else
            Exit Sub
        End If
    
    End Sub

    ''' <summary>
    ''' Returns an empty string for Nothing. Otherwise it doubles every backslash and every single
    ''' quote so the value stays inside a single-quoted SQL literal: it's becomes it''s and a\b
    ''' becomes a\\b.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
End Class
