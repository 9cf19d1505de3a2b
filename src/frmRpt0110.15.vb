' Builds a one-row report table when the print button is clicked and passes it to a local report
' viewer. The click handler creates a table of 254 text columns named F0 to F253. It fills one row
' with a heading string in F0 and values read from members declared outside the method, then makes
' that table the only table in dsRpt. It points a new frmReportView at rpt0110.rdlc under the
' Reports folder, binds dsRpt's first table as DataSet1, and opens the viewer unless
' ClsLicense.strForTest holds "1". Column names, the data source name and the report path must all
' agree with the report definition.
Imports Microsoft.Reporting.WinForms

Partial Public Class frmRpt0110
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on each click of cmdPrintReport1 and does everything in one pass: build the columns,
    ''' fill one row, put the table into dsRpt, bind it to a viewer, then show it. No figure is
    ''' calculated here. Apart from the heading in F0, every cell takes a value read as-is from a
    ''' member declared outside this method. Whatever code sets those members has to run before the
    ''' button is pressed, or the report shows whatever they held at that moment.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click

        ' A new table is made on every click, so each run starts with no columns and no rows. This
        ' matters later when it is added to dsRpt: a DataTable can belong to only one DataSet at a
        ' time, and a fresh instance is never already owned by one.
        Dim myDatatable As DataTable = New DataTable()
        ' One local per report column, 254 in all, numbered 0 through 253, all Nothing until
        ' assigned below. The variable names only hold each column until it is added. What the
        ' report sees is the name string passed to each DataColumn constructor. Renaming a
        ' variable changes nothing, but changing one of the "Fn" strings changes which report
        ' field the value reaches.
        Dim myDataColumn0, myDataColumn1, myDataColumn2, myDataColumn3, myDataColumn4, myDataColumn5, _
        myDataColumn6, myDataColumn7, myDataColumn8, myDataColumn9, myDataColumn10, myDataColumn11, myDataColumn12, _
        myDataColumn13, myDataColumn14, myDataColumn15, myDataColumn16, myDataColumn17, myDataColumn18, _
        myDataColumn19, myDataColumn20, myDataColumn21, myDataColumn22, myDataColumn23, myDataColumn24, _
        myDataColumn25, myDataColumn26, myDataColumn27, myDataColumn28, myDataColumn29, myDataColumn30, _
        myDataColumn31, myDataColumn32, myDataColumn33, myDataColumn34, myDataColumn35, myDataColumn36, _
        myDataColumn37, myDataColumn38, myDataColumn39, myDataColumn40, myDataColumn41, myDataColumn42, _
        myDataColumn43, myDataColumn44, myDataColumn45, myDataColumn46, myDataColumn47, myDataColumn48, _
        myDataColumn49, myDataColumn50, myDataColumn51, myDataColumn52, myDataColumn53, myDataColumn54, _
        myDataColumn55, myDataColumn56, myDataColumn57, myDataColumn58, myDataColumn59, myDataColumn60, _
        myDataColumn61, myDataColumn62, myDataColumn63, myDataColumn64, myDataColumn65, myDataColumn66, _
        myDataColumn67, myDataColumn68, myDataColumn69, myDataColumn70, myDataColumn71, myDataColumn72, _
        myDataColumn73, myDataColumn74, myDataColumn75, myDataColumn76, myDataColumn77, myDataColumn78, _
        myDataColumn79, myDataColumn80, myDataColumn81, myDataColumn82, myDataColumn83, myDataColumn84, _
        myDataColumn85, myDataColumn86, myDataColumn87, myDataColumn88, myDataColumn89, myDataColumn90, _
        myDataColumn91, myDataColumn92, myDataColumn93, myDataColumn94, myDataColumn95, myDataColumn96, _
        myDataColumn97, myDataColumn98, myDataColumn99, myDataColumn100, myDataColumn101, myDataColumn102, myDataColumn103, _
        myDataColumn104, myDataColumn105, myDataColumn106, myDataColumn107, myDataColumn108, myDataColumn109, _
        myDataColumn110, myDataColumn111, myDataColumn112, myDataColumn113, myDataColumn114, myDataColumn115, _
        myDataColumn116, myDataColumn117, myDataColumn118, myDataColumn119, myDataColumn120, myDataColumn121, _
        myDataColumn122, myDataColumn123, myDataColumn124, myDataColumn125, myDataColumn126, myDataColumn127, _
        myDataColumn128, myDataColumn129, myDataColumn130, myDataColumn131, myDataColumn132, myDataColumn133, _
        myDataColumn134, myDataColumn135, myDataColumn136, myDataColumn137, myDataColumn138, myDataColumn139, _
        myDataColumn140, myDataColumn141, myDataColumn142, myDataColumn143, myDataColumn144, myDataColumn145, _
        myDataColumn146, myDataColumn147, myDataColumn148, myDataColumn149, myDataColumn150, myDataColumn151, _
        myDataColumn152, myDataColumn153, myDataColumn154, myDataColumn155, myDataColumn156, myDataColumn157, _
        myDataColumn158, myDataColumn159, myDataColumn160, myDataColumn161, myDataColumn162, myDataColumn163, _
        myDataColumn164, myDataColumn165, myDataColumn166, myDataColumn167, myDataColumn168, myDataColumn169, _
        myDataColumn170, myDataColumn171, myDataColumn172, myDataColumn173, myDataColumn174, myDataColumn175, _
        myDataColumn176, myDataColumn177, myDataColumn178, myDataColumn179, myDataColumn180, myDataColumn181, _
        myDataColumn182, myDataColumn183, myDataColumn184, myDataColumn185, myDataColumn186, myDataColumn187, _
        myDataColumn188, myDataColumn189, myDataColumn190, myDataColumn191, myDataColumn192, myDataColumn193, _
        myDataColumn194, myDataColumn195, myDataColumn196, myDataColumn197, myDataColumn198, myDataColumn199, _
        myDataColumn200, myDataColumn201, myDataColumn202, myDataColumn203, myDataColumn204, myDataColumn205, _
        myDataColumn206, myDataColumn207, myDataColumn208, myDataColumn209, myDataColumn210, myDataColumn211, _
        myDataColumn212, myDataColumn213, myDataColumn214, myDataColumn215, myDataColumn216, myDataColumn217, _
        myDataColumn218, myDataColumn219, myDataColumn220, myDataColumn221, myDataColumn222, myDataColumn223, _
        myDataColumn224, myDataColumn225, myDataColumn226, myDataColumn227, myDataColumn228, myDataColumn229, _
        myDataColumn230, myDataColumn231, myDataColumn232, myDataColumn233, myDataColumn234, myDataColumn235, _
        myDataColumn236, myDataColumn237, myDataColumn238, myDataColumn239, myDataColumn240, myDataColumn241, _
        myDataColumn242, myDataColumn243, myDataColumn244, myDataColumn245, myDataColumn246, myDataColumn247, _
        myDataColumn248, myDataColumn249, myDataColumn250, myDataColumn251, myDataColumn252, myDataColumn253 As DataColumn
        ' Holds the single data row. It is created from the table only after every column has been
        ' added, because NewRow takes its shape from the columns present at that moment. A row
        ' made earlier would lack the later columns.
        Dim myDataRow As DataRow
        myDatatable.Clear()

        'setup table structure
        '1.Create new DataTable
        myDataColumn0 = New DataColumn("F0", Type.GetType("System.String"))
        ' Every column is typed String through Type.GetType on the full type name, which yields
        ' the same type as GetType(String). Because the column type is text, numeric values
        ' written into the row later are converted to their text form as they are stored, so the
        ' report receives strings rather than numbers.
        myDataColumn1 = New DataColumn("F1", Type.GetType("System.String"))
        ' Each constructor call only creates a free-standing column that belongs to no table yet.
        ' The order of creation therefore has no effect; only the order of the Columns.Add calls
        ' below decides each column's position.
        myDataColumn2 = New DataColumn("F2", Type.GetType("System.String"))
        myDataColumn3 = New DataColumn("F3", Type.GetType("System.String"))
        myDataColumn4 = New DataColumn("F4", Type.GetType("System.String"))
        myDataColumn5 = New DataColumn("F5", Type.GetType("System.String"))
        myDataColumn6 = New DataColumn("F6", Type.GetType("System.String"))
        myDataColumn7 = New DataColumn("F7", Type.GetType("System.String"))
        myDataColumn8 = New DataColumn("F8", Type.GetType("System.String"))
        myDataColumn9 = New DataColumn("F9", Type.GetType("System.String"))
        myDataColumn10 = New DataColumn("F10", Type.GetType("System.String"))
        myDataColumn11 = New DataColumn("F11", Type.GetType("System.String"))
        myDataColumn12 = New DataColumn("F12", Type.GetType("System.String"))
        myDataColumn13 = New DataColumn("F13", Type.GetType("System.String"))
        myDataColumn14 = New DataColumn("F14", Type.GetType("System.String"))
        myDataColumn15 = New DataColumn("F15", Type.GetType("System.String"))
        myDataColumn16 = New DataColumn("F16", Type.GetType("System.String"))
        myDataColumn17 = New DataColumn("F17", Type.GetType("System.String"))
        myDataColumn18 = New DataColumn("F18", Type.GetType("System.String"))
        myDataColumn19 = New DataColumn("F19", Type.GetType("System.String"))
        myDataColumn20 = New DataColumn("F20", Type.GetType("System.String"))
        myDataColumn21 = New DataColumn("F21", Type.GetType("System.String"))
        myDataColumn22 = New DataColumn("F22", Type.GetType("System.String"))
        myDataColumn23 = New DataColumn("F23", Type.GetType("System.String"))
        myDataColumn24 = New DataColumn("F24", Type.GetType("System.String"))
        myDataColumn25 = New DataColumn("F25", Type.GetType("System.String"))
        myDataColumn26 = New DataColumn("F26", Type.GetType("System.String"))
        myDataColumn27 = New DataColumn("F27", Type.GetType("System.String"))
        myDataColumn28 = New DataColumn("F28", Type.GetType("System.String"))
        myDataColumn29 = New DataColumn("F29", Type.GetType("System.String"))
        myDataColumn30 = New DataColumn("F30", Type.GetType("System.String"))
        myDataColumn31 = New DataColumn("F31", Type.GetType("System.String"))
        myDataColumn32 = New DataColumn("F32", Type.GetType("System.String"))
        myDataColumn33 = New DataColumn("F33", Type.GetType("System.String"))
        myDataColumn34 = New DataColumn("F34", Type.GetType("System.String"))
        myDataColumn35 = New DataColumn("F35", Type.GetType("System.String"))
        myDataColumn36 = New DataColumn("F36", Type.GetType("System.String"))
        myDataColumn37 = New DataColumn("F37", Type.GetType("System.String"))
        myDataColumn38 = New DataColumn("F38", Type.GetType("System.String"))
        myDataColumn39 = New DataColumn("F39", Type.GetType("System.String"))
        myDataColumn40 = New DataColumn("F40", Type.GetType("System.String"))
        myDataColumn41 = New DataColumn("F41", Type.GetType("System.String"))
        myDataColumn42 = New DataColumn("F42", Type.GetType("System.String"))
        myDataColumn43 = New DataColumn("F43", Type.GetType("System.String"))
        myDataColumn44 = New DataColumn("F44", Type.GetType("System.String"))
        myDataColumn45 = New DataColumn("F45", Type.GetType("System.String"))
        myDataColumn46 = New DataColumn("F46", Type.GetType("System.String"))
        myDataColumn47 = New DataColumn("F47", Type.GetType("System.String"))
        myDataColumn48 = New DataColumn("F48", Type.GetType("System.String"))
        myDataColumn49 = New DataColumn("F49", Type.GetType("System.String"))
        myDataColumn50 = New DataColumn("F50", Type.GetType("System.String"))
        myDataColumn51 = New DataColumn("F51", Type.GetType("System.String"))
        myDataColumn52 = New DataColumn("F52", Type.GetType("System.String"))
        myDataColumn53 = New DataColumn("F53", Type.GetType("System.String"))
        myDataColumn54 = New DataColumn("F54", Type.GetType("System.String"))
        myDataColumn55 = New DataColumn("F55", Type.GetType("System.String"))
        myDataColumn56 = New DataColumn("F56", Type.GetType("System.String"))
        myDataColumn57 = New DataColumn("F57", Type.GetType("System.String"))
        myDataColumn58 = New DataColumn("F58", Type.GetType("System.String"))
        myDataColumn59 = New DataColumn("F59", Type.GetType("System.String"))
        myDataColumn60 = New DataColumn("F60", Type.GetType("System.String"))
        myDataColumn61 = New DataColumn("F61", Type.GetType("System.String"))
        myDataColumn62 = New DataColumn("F62", Type.GetType("System.String"))
        myDataColumn63 = New DataColumn("F63", Type.GetType("System.String"))
        myDataColumn64 = New DataColumn("F64", Type.GetType("System.String"))
        myDataColumn65 = New DataColumn("F65", Type.GetType("System.String"))
        myDataColumn66 = New DataColumn("F66", Type.GetType("System.String"))
        myDataColumn67 = New DataColumn("F67", Type.GetType("System.String"))
        myDataColumn68 = New DataColumn("F68", Type.GetType("System.String"))
        myDataColumn69 = New DataColumn("F69", Type.GetType("System.String"))
        myDataColumn70 = New DataColumn("F70", Type.GetType("System.String"))
        myDataColumn71 = New DataColumn("F71", Type.GetType("System.String"))
        myDataColumn72 = New DataColumn("F72", Type.GetType("System.String"))
        myDataColumn73 = New DataColumn("F73", Type.GetType("System.String"))
        myDataColumn74 = New DataColumn("F74", Type.GetType("System.String"))
        myDataColumn75 = New DataColumn("F75", Type.GetType("System.String"))
        myDataColumn76 = New DataColumn("F76", Type.GetType("System.String"))
        myDataColumn77 = New DataColumn("F77", Type.GetType("System.String"))
        myDataColumn78 = New DataColumn("F78", Type.GetType("System.String"))
        myDataColumn79 = New DataColumn("F79", Type.GetType("System.String"))
        myDataColumn80 = New DataColumn("F80", Type.GetType("System.String"))
        myDataColumn81 = New DataColumn("F81", Type.GetType("System.String"))
        myDataColumn82 = New DataColumn("F82", Type.GetType("System.String"))
        myDataColumn83 = New DataColumn("F83", Type.GetType("System.String"))
        myDataColumn84 = New DataColumn("F84", Type.GetType("System.String"))
        myDataColumn85 = New DataColumn("F85", Type.GetType("System.String"))
        myDataColumn86 = New DataColumn("F86", Type.GetType("System.String"))
        myDataColumn87 = New DataColumn("F87", Type.GetType("System.String"))
        myDataColumn88 = New DataColumn("F88", Type.GetType("System.String"))
        myDataColumn89 = New DataColumn("F89", Type.GetType("System.String"))
        myDataColumn90 = New DataColumn("F90", Type.GetType("System.String"))
        myDataColumn91 = New DataColumn("F91", Type.GetType("System.String"))
        myDataColumn92 = New DataColumn("F92", Type.GetType("System.String"))
        myDataColumn93 = New DataColumn("F93", Type.GetType("System.String"))
        myDataColumn94 = New DataColumn("F94", Type.GetType("System.String"))
        myDataColumn95 = New DataColumn("F95", Type.GetType("System.String"))
        myDataColumn96 = New DataColumn("F96", Type.GetType("System.String"))
        myDataColumn97 = New DataColumn("F97", Type.GetType("System.String"))
        myDataColumn98 = New DataColumn("F98", Type.GetType("System.String"))
        myDataColumn99 = New DataColumn("F99", Type.GetType("System.String"))
        ' Names are not zero-padded: index 100 is "F100", so the suffix in each name is the plain
        ' decimal index and matches the variable suffix one to one.
        myDataColumn100 = New DataColumn("F100", Type.GetType("System.String"))
        myDataColumn101 = New DataColumn("F101", Type.GetType("System.String"))
        myDataColumn102 = New DataColumn("F102", Type.GetType("System.String"))
        myDataColumn103 = New DataColumn("F103", Type.GetType("System.String"))
        myDataColumn104 = New DataColumn("F104", Type.GetType("System.String"))
        myDataColumn105 = New DataColumn("F105", Type.GetType("System.String"))
        myDataColumn106 = New DataColumn("F106", Type.GetType("System.String"))
        myDataColumn107 = New DataColumn("F107", Type.GetType("System.String"))
        myDataColumn108 = New DataColumn("F108", Type.GetType("System.String"))
        myDataColumn109 = New DataColumn("F109", Type.GetType("System.String"))
        myDataColumn110 = New DataColumn("F110", Type.GetType("System.String"))
        myDataColumn111 = New DataColumn("F111", Type.GetType("System.String"))
        myDataColumn112 = New DataColumn("F112", Type.GetType("System.String"))
        myDataColumn113 = New DataColumn("F113", Type.GetType("System.String"))
        myDataColumn114 = New DataColumn("F114", Type.GetType("System.String"))
        myDataColumn115 = New DataColumn("F115", Type.GetType("System.String"))
        myDataColumn116 = New DataColumn("F116", Type.GetType("System.String"))
        myDataColumn117 = New DataColumn("F117", Type.GetType("System.String"))
        myDataColumn118 = New DataColumn("F118", Type.GetType("System.String"))
        myDataColumn119 = New DataColumn("F119", Type.GetType("System.String"))
        myDataColumn120 = New DataColumn("F120", Type.GetType("System.String"))
        myDataColumn121 = New DataColumn("F121", Type.GetType("System.String"))
        myDataColumn122 = New DataColumn("F122", Type.GetType("System.String"))
        myDataColumn123 = New DataColumn("F123", Type.GetType("System.String"))
        myDataColumn124 = New DataColumn("F124", Type.GetType("System.String"))
        myDataColumn125 = New DataColumn("F125", Type.GetType("System.String"))
        myDataColumn126 = New DataColumn("F126", Type.GetType("System.String"))
        myDataColumn127 = New DataColumn("F127", Type.GetType("System.String"))
        myDataColumn128 = New DataColumn("F128", Type.GetType("System.String"))
        myDataColumn129 = New DataColumn("F129", Type.GetType("System.String"))
        myDataColumn130 = New DataColumn("F130", Type.GetType("System.String"))
        myDataColumn131 = New DataColumn("F131", Type.GetType("System.String"))
        myDataColumn132 = New DataColumn("F132", Type.GetType("System.String"))
        myDataColumn133 = New DataColumn("F133", Type.GetType("System.String"))
        myDataColumn134 = New DataColumn("F134", Type.GetType("System.String"))
        myDataColumn135 = New DataColumn("F135", Type.GetType("System.String"))
        myDataColumn136 = New DataColumn("F136", Type.GetType("System.String"))
        myDataColumn137 = New DataColumn("F137", Type.GetType("System.String"))
        myDataColumn138 = New DataColumn("F138", Type.GetType("System.String"))
        myDataColumn139 = New DataColumn("F139", Type.GetType("System.String"))
        myDataColumn140 = New DataColumn("F140", Type.GetType("System.String"))
        myDataColumn141 = New DataColumn("F141", Type.GetType("System.String"))
        myDataColumn142 = New DataColumn("F142", Type.GetType("System.String"))
        myDataColumn143 = New DataColumn("F143", Type.GetType("System.String"))
        myDataColumn144 = New DataColumn("F144", Type.GetType("System.String"))
        myDataColumn145 = New DataColumn("F145", Type.GetType("System.String"))
        myDataColumn146 = New DataColumn("F146", Type.GetType("System.String"))
        myDataColumn147 = New DataColumn("F147", Type.GetType("System.String"))
        myDataColumn148 = New DataColumn("F148", Type.GetType("System.String"))
        myDataColumn149 = New DataColumn("F149", Type.GetType("System.String"))
        myDataColumn150 = New DataColumn("F150", Type.GetType("System.String"))
        myDataColumn151 = New DataColumn("F151", Type.GetType("System.String"))
        myDataColumn152 = New DataColumn("F152", Type.GetType("System.String"))
        myDataColumn153 = New DataColumn("F153", Type.GetType("System.String"))
        myDataColumn154 = New DataColumn("F154", Type.GetType("System.String"))
        myDataColumn155 = New DataColumn("F155", Type.GetType("System.String"))
        myDataColumn156 = New DataColumn("F156", Type.GetType("System.String"))
        myDataColumn157 = New DataColumn("F157", Type.GetType("System.String"))
        myDataColumn158 = New DataColumn("F158", Type.GetType("System.String"))
        myDataColumn159 = New DataColumn("F159", Type.GetType("System.String"))
        myDataColumn160 = New DataColumn("F160", Type.GetType("System.String"))
        myDataColumn161 = New DataColumn("F161", Type.GetType("System.String"))
        myDataColumn162 = New DataColumn("F162", Type.GetType("System.String"))
        myDataColumn163 = New DataColumn("F163", Type.GetType("System.String"))
        myDataColumn164 = New DataColumn("F164", Type.GetType("System.String"))
        myDataColumn165 = New DataColumn("F165", Type.GetType("System.String"))
        myDataColumn166 = New DataColumn("F166", Type.GetType("System.String"))
        myDataColumn167 = New DataColumn("F167", Type.GetType("System.String"))
        myDataColumn168 = New DataColumn("F168", Type.GetType("System.String"))
        myDataColumn169 = New DataColumn("F169", Type.GetType("System.String"))
        myDataColumn170 = New DataColumn("F170", Type.GetType("System.String"))
        myDataColumn171 = New DataColumn("F171", Type.GetType("System.String"))
        myDataColumn172 = New DataColumn("F172", Type.GetType("System.String"))
        myDataColumn173 = New DataColumn("F173", Type.GetType("System.String"))
        myDataColumn174 = New DataColumn("F174", Type.GetType("System.String"))
        myDataColumn175 = New DataColumn("F175", Type.GetType("System.String"))
        myDataColumn176 = New DataColumn("F176", Type.GetType("System.String"))
        myDataColumn177 = New DataColumn("F177", Type.GetType("System.String"))
        myDataColumn178 = New DataColumn("F178", Type.GetType("System.String"))
        myDataColumn179 = New DataColumn("F179", Type.GetType("System.String"))
        myDataColumn180 = New DataColumn("F180", Type.GetType("System.String"))
        myDataColumn181 = New DataColumn("F181", Type.GetType("System.String"))
        myDataColumn182 = New DataColumn("F182", Type.GetType("System.String"))
        myDataColumn183 = New DataColumn("F183", Type.GetType("System.String"))
        myDataColumn184 = New DataColumn("F184", Type.GetType("System.String"))
        myDataColumn185 = New DataColumn("F185", Type.GetType("System.String"))
        myDataColumn186 = New DataColumn("F186", Type.GetType("System.String"))
        myDataColumn187 = New DataColumn("F187", Type.GetType("System.String"))
        myDataColumn188 = New DataColumn("F188", Type.GetType("System.String"))
        myDataColumn189 = New DataColumn("F189", Type.GetType("System.String"))
        myDataColumn190 = New DataColumn("F190", Type.GetType("System.String"))
        myDataColumn191 = New DataColumn("F191", Type.GetType("System.String"))
        myDataColumn192 = New DataColumn("F192", Type.GetType("System.String"))
        myDataColumn193 = New DataColumn("F193", Type.GetType("System.String"))
        myDataColumn194 = New DataColumn("F194", Type.GetType("System.String"))
        myDataColumn195 = New DataColumn("F195", Type.GetType("System.String"))
        myDataColumn196 = New DataColumn("F196", Type.GetType("System.String"))
        myDataColumn197 = New DataColumn("F197", Type.GetType("System.String"))
        myDataColumn198 = New DataColumn("F198", Type.GetType("System.String"))
        myDataColumn199 = New DataColumn("F199", Type.GetType("System.String"))
        myDataColumn200 = New DataColumn("F200", Type.GetType("System.String"))
        myDataColumn201 = New DataColumn("F201", Type.GetType("System.String"))
        myDataColumn202 = New DataColumn("F202", Type.GetType("System.String"))
        myDataColumn203 = New DataColumn("F203", Type.GetType("System.String"))
        myDataColumn204 = New DataColumn("F204", Type.GetType("System.String"))
        myDataColumn205 = New DataColumn("F205", Type.GetType("System.String"))
        myDataColumn206 = New DataColumn("F206", Type.GetType("System.String"))
        myDataColumn207 = New DataColumn("F207", Type.GetType("System.String"))
        myDataColumn208 = New DataColumn("F208", Type.GetType("System.String"))
        myDataColumn209 = New DataColumn("F209", Type.GetType("System.String"))
        myDataColumn210 = New DataColumn("F210", Type.GetType("System.String"))
        myDataColumn211 = New DataColumn("F211", Type.GetType("System.String"))
        myDataColumn212 = New DataColumn("F212", Type.GetType("System.String"))
        myDataColumn213 = New DataColumn("F213", Type.GetType("System.String"))
        myDataColumn214 = New DataColumn("F214", Type.GetType("System.String"))
        myDataColumn215 = New DataColumn("F215", Type.GetType("System.String"))
        myDataColumn216 = New DataColumn("F216", Type.GetType("System.String"))
        myDataColumn217 = New DataColumn("F217", Type.GetType("System.String"))
        myDataColumn218 = New DataColumn("F218", Type.GetType("System.String"))
        myDataColumn219 = New DataColumn("F219", Type.GetType("System.String"))
        myDataColumn220 = New DataColumn("F220", Type.GetType("System.String"))
        myDataColumn221 = New DataColumn("F221", Type.GetType("System.String"))
        myDataColumn222 = New DataColumn("F222", Type.GetType("System.String"))
        myDataColumn223 = New DataColumn("F223", Type.GetType("System.String"))
        myDataColumn224 = New DataColumn("F224", Type.GetType("System.String"))
        myDataColumn225 = New DataColumn("F225", Type.GetType("System.String"))
        myDataColumn226 = New DataColumn("F226", Type.GetType("System.String"))
        myDataColumn227 = New DataColumn("F227", Type.GetType("System.String"))
        myDataColumn228 = New DataColumn("F228", Type.GetType("System.String"))
        myDataColumn229 = New DataColumn("F229", Type.GetType("System.String"))
        myDataColumn230 = New DataColumn("F230", Type.GetType("System.String"))
        myDataColumn231 = New DataColumn("F231", Type.GetType("System.String"))
        myDataColumn232 = New DataColumn("F232", Type.GetType("System.String"))
        myDataColumn233 = New DataColumn("F233", Type.GetType("System.String"))
        myDataColumn234 = New DataColumn("F234", Type.GetType("System.String"))
        myDataColumn235 = New DataColumn("F235", Type.GetType("System.String"))
        myDataColumn236 = New DataColumn("F236", Type.GetType("System.String"))
        myDataColumn237 = New DataColumn("F237", Type.GetType("System.String"))
        myDataColumn238 = New DataColumn("F238", Type.GetType("System.String"))
        myDataColumn239 = New DataColumn("F239", Type.GetType("System.String"))
        myDataColumn240 = New DataColumn("F240", Type.GetType("System.String"))
        myDataColumn241 = New DataColumn("F241", Type.GetType("System.String"))
        myDataColumn242 = New DataColumn("F242", Type.GetType("System.String"))
        myDataColumn243 = New DataColumn("F243", Type.GetType("System.String"))
        myDataColumn244 = New DataColumn("F244", Type.GetType("System.String"))
        myDataColumn245 = New DataColumn("F245", Type.GetType("System.String"))
        myDataColumn246 = New DataColumn("F246", Type.GetType("System.String"))
        myDataColumn247 = New DataColumn("F247", Type.GetType("System.String"))
        myDataColumn248 = New DataColumn("F248", Type.GetType("System.String"))
        myDataColumn249 = New DataColumn("F249", Type.GetType("System.String"))
        myDataColumn250 = New DataColumn("F250", Type.GetType("System.String"))
        myDataColumn251 = New DataColumn("F251", Type.GetType("System.String"))
        myDataColumn252 = New DataColumn("F252", Type.GetType("System.String"))
        ' F253 closes the set, so the layout is 254 columns in which the number in each name
        ' equals the number in its variable name.
        myDataColumn253 = New DataColumn("F253", Type.GetType("System.String"))
        'Add Columns To Datatable
        myDatatable.Columns.Add(myDataColumn0)
        ' Columns are added in numeric order, F0 first on the line above, so each column's ordinal
        ' equals its number: Columns(17) is "F17". Adding a second column with a name already in
        ' the table throws DuplicateNameException, so all 254 name strings must stay distinct.
        myDatatable.Columns.Add(myDataColumn1)
        myDatatable.Columns.Add(myDataColumn2)
        myDatatable.Columns.Add(myDataColumn3)
        myDatatable.Columns.Add(myDataColumn4)
        myDatatable.Columns.Add(myDataColumn5)
        myDatatable.Columns.Add(myDataColumn6)
        myDatatable.Columns.Add(myDataColumn7)
        myDatatable.Columns.Add(myDataColumn8)
        myDatatable.Columns.Add(myDataColumn9)
        myDatatable.Columns.Add(myDataColumn10)
        myDatatable.Columns.Add(myDataColumn11)
        myDatatable.Columns.Add(myDataColumn12)
        myDatatable.Columns.Add(myDataColumn13)
        myDatatable.Columns.Add(myDataColumn14)
        myDatatable.Columns.Add(myDataColumn15)
        myDatatable.Columns.Add(myDataColumn16)
        myDatatable.Columns.Add(myDataColumn17)
        myDatatable.Columns.Add(myDataColumn18)
        myDatatable.Columns.Add(myDataColumn19)
        myDatatable.Columns.Add(myDataColumn20)
        myDatatable.Columns.Add(myDataColumn21)
        myDatatable.Columns.Add(myDataColumn22)
        myDatatable.Columns.Add(myDataColumn23)
        myDatatable.Columns.Add(myDataColumn24)
        myDatatable.Columns.Add(myDataColumn25)
        myDatatable.Columns.Add(myDataColumn26)
        myDatatable.Columns.Add(myDataColumn27)
        myDatatable.Columns.Add(myDataColumn28)
        myDatatable.Columns.Add(myDataColumn29)
        myDatatable.Columns.Add(myDataColumn30)
        myDatatable.Columns.Add(myDataColumn31)
        myDatatable.Columns.Add(myDataColumn32)
        myDatatable.Columns.Add(myDataColumn33)
        myDatatable.Columns.Add(myDataColumn34)
        myDatatable.Columns.Add(myDataColumn35)
        myDatatable.Columns.Add(myDataColumn36)
        myDatatable.Columns.Add(myDataColumn37)
        myDatatable.Columns.Add(myDataColumn38)
        myDatatable.Columns.Add(myDataColumn39)
        myDatatable.Columns.Add(myDataColumn40)
        myDatatable.Columns.Add(myDataColumn41)
        myDatatable.Columns.Add(myDataColumn42)
        myDatatable.Columns.Add(myDataColumn43)
        myDatatable.Columns.Add(myDataColumn44)
        myDatatable.Columns.Add(myDataColumn45)
        myDatatable.Columns.Add(myDataColumn46)
        myDatatable.Columns.Add(myDataColumn47)
        myDatatable.Columns.Add(myDataColumn48)
        myDatatable.Columns.Add(myDataColumn49)
        myDatatable.Columns.Add(myDataColumn50)
        myDatatable.Columns.Add(myDataColumn51)
        myDatatable.Columns.Add(myDataColumn52)
        myDatatable.Columns.Add(myDataColumn53)
        myDatatable.Columns.Add(myDataColumn54)
        myDatatable.Columns.Add(myDataColumn55)
        myDatatable.Columns.Add(myDataColumn56)
        myDatatable.Columns.Add(myDataColumn57)
        myDatatable.Columns.Add(myDataColumn58)
        myDatatable.Columns.Add(myDataColumn59)
        myDatatable.Columns.Add(myDataColumn60)
        myDatatable.Columns.Add(myDataColumn61)
        myDatatable.Columns.Add(myDataColumn62)
        myDatatable.Columns.Add(myDataColumn63)
        myDatatable.Columns.Add(myDataColumn64)
        myDatatable.Columns.Add(myDataColumn65)
        myDatatable.Columns.Add(myDataColumn66)
        myDatatable.Columns.Add(myDataColumn67)
        myDatatable.Columns.Add(myDataColumn68)
        myDatatable.Columns.Add(myDataColumn69)
        myDatatable.Columns.Add(myDataColumn70)
        myDatatable.Columns.Add(myDataColumn71)
        myDatatable.Columns.Add(myDataColumn72)
        myDatatable.Columns.Add(myDataColumn73)
        myDatatable.Columns.Add(myDataColumn74)
        myDatatable.Columns.Add(myDataColumn75)
        myDatatable.Columns.Add(myDataColumn76)
        myDatatable.Columns.Add(myDataColumn77)
        myDatatable.Columns.Add(myDataColumn78)
        myDatatable.Columns.Add(myDataColumn79)
        myDatatable.Columns.Add(myDataColumn80)
        myDatatable.Columns.Add(myDataColumn81)
        myDatatable.Columns.Add(myDataColumn82)
        myDatatable.Columns.Add(myDataColumn83)
        myDatatable.Columns.Add(myDataColumn84)
        myDatatable.Columns.Add(myDataColumn85)
        myDatatable.Columns.Add(myDataColumn86)
        myDatatable.Columns.Add(myDataColumn87)
        myDatatable.Columns.Add(myDataColumn88)
        myDatatable.Columns.Add(myDataColumn89)
        myDatatable.Columns.Add(myDataColumn90)
        myDatatable.Columns.Add(myDataColumn91)
        myDatatable.Columns.Add(myDataColumn92)
        myDatatable.Columns.Add(myDataColumn93)
        myDatatable.Columns.Add(myDataColumn94)
        myDatatable.Columns.Add(myDataColumn95)
        myDatatable.Columns.Add(myDataColumn96)
        myDatatable.Columns.Add(myDataColumn97)
        myDatatable.Columns.Add(myDataColumn98)
        myDatatable.Columns.Add(myDataColumn99)
        ' Adding continues in strict numeric order. Inserting a new Add call between existing ones
        ' would shift the ordinal of every later column, which affects any code that reads columns
        ' by position rather than by name.
        myDatatable.Columns.Add(myDataColumn100)
        myDatatable.Columns.Add(myDataColumn101)
        myDatatable.Columns.Add(myDataColumn102)
        myDatatable.Columns.Add(myDataColumn103)
        myDatatable.Columns.Add(myDataColumn104)
        myDatatable.Columns.Add(myDataColumn105)
        myDatatable.Columns.Add(myDataColumn106)
        myDatatable.Columns.Add(myDataColumn107)
        myDatatable.Columns.Add(myDataColumn108)
        myDatatable.Columns.Add(myDataColumn109)
        myDatatable.Columns.Add(myDataColumn110)
        myDatatable.Columns.Add(myDataColumn111)
        myDatatable.Columns.Add(myDataColumn112)
        myDatatable.Columns.Add(myDataColumn113)
        myDatatable.Columns.Add(myDataColumn114)
        myDatatable.Columns.Add(myDataColumn115)
        myDatatable.Columns.Add(myDataColumn116)
        myDatatable.Columns.Add(myDataColumn117)
        myDatatable.Columns.Add(myDataColumn118)
        myDatatable.Columns.Add(myDataColumn119)
        myDatatable.Columns.Add(myDataColumn120)
        myDatatable.Columns.Add(myDataColumn121)
        myDatatable.Columns.Add(myDataColumn122)
        myDatatable.Columns.Add(myDataColumn123)
        myDatatable.Columns.Add(myDataColumn124)
        myDatatable.Columns.Add(myDataColumn125)
        myDatatable.Columns.Add(myDataColumn126)
        myDatatable.Columns.Add(myDataColumn127)
        myDatatable.Columns.Add(myDataColumn128)
        myDatatable.Columns.Add(myDataColumn129)
        myDatatable.Columns.Add(myDataColumn130)
        myDatatable.Columns.Add(myDataColumn131)
        myDatatable.Columns.Add(myDataColumn132)
        myDatatable.Columns.Add(myDataColumn133)
        myDatatable.Columns.Add(myDataColumn134)
        myDatatable.Columns.Add(myDataColumn135)
        myDatatable.Columns.Add(myDataColumn136)
        myDatatable.Columns.Add(myDataColumn137)
        myDatatable.Columns.Add(myDataColumn138)
        myDatatable.Columns.Add(myDataColumn139)
        myDatatable.Columns.Add(myDataColumn140)
        myDatatable.Columns.Add(myDataColumn141)
        myDatatable.Columns.Add(myDataColumn142)
        myDatatable.Columns.Add(myDataColumn143)
        myDatatable.Columns.Add(myDataColumn144)
        myDatatable.Columns.Add(myDataColumn145)
        myDatatable.Columns.Add(myDataColumn146)
        myDatatable.Columns.Add(myDataColumn147)
        myDatatable.Columns.Add(myDataColumn148)
        myDatatable.Columns.Add(myDataColumn149)
        myDatatable.Columns.Add(myDataColumn150)
        myDatatable.Columns.Add(myDataColumn151)
        myDatatable.Columns.Add(myDataColumn152)
        myDatatable.Columns.Add(myDataColumn153)
        myDatatable.Columns.Add(myDataColumn154)
        myDatatable.Columns.Add(myDataColumn155)
        myDatatable.Columns.Add(myDataColumn156)
        myDatatable.Columns.Add(myDataColumn157)
        myDatatable.Columns.Add(myDataColumn158)
        myDatatable.Columns.Add(myDataColumn159)
        myDatatable.Columns.Add(myDataColumn160)
        myDatatable.Columns.Add(myDataColumn161)
        myDatatable.Columns.Add(myDataColumn162)
        myDatatable.Columns.Add(myDataColumn163)
        myDatatable.Columns.Add(myDataColumn164)
        myDatatable.Columns.Add(myDataColumn165)
        myDatatable.Columns.Add(myDataColumn166)
        myDatatable.Columns.Add(myDataColumn167)
        myDatatable.Columns.Add(myDataColumn168)
        myDatatable.Columns.Add(myDataColumn169)
        myDatatable.Columns.Add(myDataColumn170)
        myDatatable.Columns.Add(myDataColumn171)
        myDatatable.Columns.Add(myDataColumn172)
        myDatatable.Columns.Add(myDataColumn173)
        myDatatable.Columns.Add(myDataColumn174)
        myDatatable.Columns.Add(myDataColumn175)
        myDatatable.Columns.Add(myDataColumn176)
        myDatatable.Columns.Add(myDataColumn177)
        myDatatable.Columns.Add(myDataColumn178)
        myDatatable.Columns.Add(myDataColumn179)
        myDatatable.Columns.Add(myDataColumn180)
        myDatatable.Columns.Add(myDataColumn181)
        myDatatable.Columns.Add(myDataColumn182)
        myDatatable.Columns.Add(myDataColumn183)
        myDatatable.Columns.Add(myDataColumn184)
        myDatatable.Columns.Add(myDataColumn185)
        myDatatable.Columns.Add(myDataColumn186)
        myDatatable.Columns.Add(myDataColumn187)
        myDatatable.Columns.Add(myDataColumn188)
        myDatatable.Columns.Add(myDataColumn189)
        myDatatable.Columns.Add(myDataColumn190)
        myDatatable.Columns.Add(myDataColumn191)
        myDatatable.Columns.Add(myDataColumn192)
        myDatatable.Columns.Add(myDataColumn193)
        myDatatable.Columns.Add(myDataColumn194)
        myDatatable.Columns.Add(myDataColumn195)
        myDatatable.Columns.Add(myDataColumn196)
        myDatatable.Columns.Add(myDataColumn197)
        myDatatable.Columns.Add(myDataColumn198)
        myDatatable.Columns.Add(myDataColumn199)
        myDatatable.Columns.Add(myDataColumn200)
        myDatatable.Columns.Add(myDataColumn201)
        myDatatable.Columns.Add(myDataColumn202)
        myDatatable.Columns.Add(myDataColumn203)
        myDatatable.Columns.Add(myDataColumn204)
        myDatatable.Columns.Add(myDataColumn205)
        myDatatable.Columns.Add(myDataColumn206)
        myDatatable.Columns.Add(myDataColumn207)
        myDatatable.Columns.Add(myDataColumn208)
        myDatatable.Columns.Add(myDataColumn209)
        myDatatable.Columns.Add(myDataColumn210)
        myDatatable.Columns.Add(myDataColumn211)
        myDatatable.Columns.Add(myDataColumn212)
        myDatatable.Columns.Add(myDataColumn213)
        myDatatable.Columns.Add(myDataColumn214)
        myDatatable.Columns.Add(myDataColumn215)
        myDatatable.Columns.Add(myDataColumn216)
        myDatatable.Columns.Add(myDataColumn217)
        myDatatable.Columns.Add(myDataColumn218)
        myDatatable.Columns.Add(myDataColumn219)
        myDatatable.Columns.Add(myDataColumn220)
        myDatatable.Columns.Add(myDataColumn221)
        myDatatable.Columns.Add(myDataColumn222)
        myDatatable.Columns.Add(myDataColumn223)
        myDatatable.Columns.Add(myDataColumn224)
        myDatatable.Columns.Add(myDataColumn225)
        myDatatable.Columns.Add(myDataColumn226)
        myDatatable.Columns.Add(myDataColumn227)
        myDatatable.Columns.Add(myDataColumn228)
        myDatatable.Columns.Add(myDataColumn229)
        myDatatable.Columns.Add(myDataColumn230)
        myDatatable.Columns.Add(myDataColumn231)
        myDatatable.Columns.Add(myDataColumn232)
        myDatatable.Columns.Add(myDataColumn233)
        myDatatable.Columns.Add(myDataColumn234)
        myDatatable.Columns.Add(myDataColumn235)
        myDatatable.Columns.Add(myDataColumn236)
        myDatatable.Columns.Add(myDataColumn237)
        myDatatable.Columns.Add(myDataColumn238)
        myDatatable.Columns.Add(myDataColumn239)
        myDatatable.Columns.Add(myDataColumn240)
        myDatatable.Columns.Add(myDataColumn241)
        myDatatable.Columns.Add(myDataColumn242)
        myDatatable.Columns.Add(myDataColumn243)
        myDatatable.Columns.Add(myDataColumn244)
        myDatatable.Columns.Add(myDataColumn245)
        myDatatable.Columns.Add(myDataColumn246)
        myDatatable.Columns.Add(myDataColumn247)
        myDatatable.Columns.Add(myDataColumn248)
        myDatatable.Columns.Add(myDataColumn249)
        myDatatable.Columns.Add(myDataColumn250)
        myDatatable.Columns.Add(myDataColumn251)
        myDatatable.Columns.Add(myDataColumn252)
        ' After this Add the table has 254 columns. A row created from it now has a slot for each
        ' one, and every slot starts as DBNull until it is assigned.
        myDatatable.Columns.Add(myDataColumn253)
        'Clear ข้อมูลเดิมใน table DSReport
        dsRpt.Tables.Clear()

        '==========================ใส่ค่าเดือนที่ เอายอดถึงเดือน==================
        '==========================================================================
        'เพิ่มครั้งแรกบรรทัดเดียว
        myDataRow = myDatatable.NewRow
        ' F0 carries the whole heading as one string of three lines joined by vbCrLf: a fixed
        ' title, the name returned by SELECT_NAME_HCODE for ModVariable.vHcode, and the month and
        ' cut-off range. Through the line continuation, Replace is chained to that name's ToString
        ' result, so it rewrites the abbreviation only inside the name. "MMMM yyyy" gives
        ' DateTimePicker1's full month name and four-digit year. "d MMM yyyy" gives an unpadded
        ' day and an abbreviated month, so day 5 prints as 5, not 05. Names and calendar follow
        ' the current culture.
        myDataRow("F0") = "ตารางที่ 2 สรุปกิจกกรรมสำคัญของสถานพยาบาล (สอ./PCU) ที่แม่ข่ายไม่ได้ดำเนินการเอง" & vbCrLf & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(ModVariable.vHcode).ToString _
                              .Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "ประจำเดือน" & DateTimePicker1.Value.ToString("MMMM yyyy") & " วันที่ตัดยอดรายงาน (" & DateTimePicker1.Value.ToString("d MMM yyyy") & " - " & DateTimePicker2.Value.ToString("d MMM yyyy") & ")"
        ' The indexer looks each column up by name. A name not in the table throws
        ' ArgumentException here, so a mistyped column string fails at this point rather than
        ' being skipped. From here most cells are filled name for name: column Fn receives the
        ' member with the same name. The exceptions are the cells filled from a sumF value and the
        ' two cells that go blank when their value is not positive.
        myDataRow("F1") = F1 'ลำดับที่
        myDataRow("F2") = F2 'ลำดับที่
        myDataRow("F3") = F3 'ให้บริการสร้างเสริมสุขภาพ
        myDataRow("F4") = F4 'ให้บริการสร้างเสริมสุขภาพ
        myDataRow("F5") = F5 'ให้บริการสร้างเสริมสุขภาพ
        myDataRow("F6") = F6 'ให้บริการสร้างเสริมสุขภาพ
        myDataRow("F7") = F7 'ให้บริการสร้างเสริมสุขภาพ
        myDataRow("F8") = F8 'งานLab
        myDataRow("F9") = F9 'งานLab
        myDataRow("F10") = F10 'งานLab
        myDataRow("F11") = F11 'งานLab
        myDataRow("F12") = F12 'งานLab
        myDataRow("F13") = F13 'งานLab
        myDataRow("F14") = F14 'ให้บริการงานทันตกรรม
        myDataRow("F15") = F15 'ให้บริการงานทันตกรรม
        myDataRow("F16") = F16 'ให้บริการงานทันตกรรม
        ' F17 to F19 break the name-for-name pattern and take sumF1 to sumF3, so the members named
        ' F17 to F19 are not read by this method. The run of totals continues into F20.
        myDataRow("F17") = sumF1 'เยี่ยมบ้าน
        myDataRow("F18") = sumF2 'เยี่ยมบ้าน
        myDataRow("F19") = sumF3 'เยี่ยมบ้าน
        ' F20 takes sumF4, the last of this first run of totals. The columns after it go back to
        ' direct copies until F39.
        myDataRow("F20") = sumF4 'รณรงค์ปฏิบัติงาน
        myDataRow("F21") = F21 'การส่งต่อผป
        myDataRow("F22") = F22 'การส่งต่อผป
        myDataRow("F23") = F23 'กิจกรรมไม่คัดกรองปฐม
        myDataRow("F24") = F24 'กิจกรรมไม่คัดกรองปฐม
        myDataRow("F25") = F25 'กิจกรรมไม่คัดกรองปฐม
        myDataRow("F26") = F26 'กิจกรรมไม่คัดกรองปฐม
        myDataRow("F27") = F27 'กิจกรรมไม่คัดกรองปฐม
        myDataRow("F28") = F28 'การส่งต่อผป
        myDataRow("F29") = F29 'อบรม
        myDataRow("F30") = F30 'อบรม
        myDataRow("F31") = F31 'อบรม
        myDataRow("F32") = F32 'อบรม
        myDataRow("F33") = F33 'อบรม
        myDataRow("F34") = F34 'อบรม
        myDataRow("F35") = F35 'อบรม
        myDataRow("F36") = F36 'วิเคราห์ข้อมูล
        myDataRow("F37") = F37
        myDataRow("F38") = F38 'วิเคราห์ข้อมูล
        ' F39 to F41 take sumF9 to sumF11. The suffix of a sum does not give its column, so the
        ' cell for any total has to be found from these assignments rather than worked out from
        ' its name.
        myDataRow("F39") = sumF9 'วิเคราห์ข้อมูล
        myDataRow("F40") = sumF10 'วิเคราห์ข้อมูล
        myDataRow("F41") = sumF11 'วิเคราห์ข้อมูล
        ' F42 starts a long stretch of direct copies. Totals interrupt it at fixed spots: F60 to
        ' F62, then every sixth column from F68 to F128, then F230 and F236.
        myDataRow("F42") = F42 ' 18 สาขา
        myDataRow("F43") = F43 ' 18 สาขา
        myDataRow("F44") = F44 ' 18 สาขา
        myDataRow("F45") = F45 ' 18 สาขา
        myDataRow("F46") = F46 ' 18 สาขา
        myDataRow("F47") = F47 ' 18 สาขา
        myDataRow("F48") = F48 ' 18 สาขา
        myDataRow("F49") = F49 ' 18 สาขา
        myDataRow("F50") = F50 ' 18 สาขา
        myDataRow("F51") = F51 ' 18 สาขา
        myDataRow("F52") = F52 ' 18 สาขา
        myDataRow("F53") = F53 ' 18 สาขา
        myDataRow("F54") = F54 ' 18 สาขา
        myDataRow("F55") = F55 ' 18 สาขา
        myDataRow("F56") = F56 ' 18 สาขา
        myDataRow("F57") = F57 ' 18 สาขา
        myDataRow("F58") = F58 ' 18 สาขา
        myDataRow("F59") = F59 ' 18 สาขา
        ' F60 is left blank instead of showing zero or a negative value. With sumF12 = 0 the cell
        ' holds "" and the report prints nothing; with sumF12 = 7 it holds "7". The empty string
        ' is still a value, not DBNull, so an IsNothing test in a report expression returns False
        ' for it.
        If sumF12 > 0 Then
            myDataRow("F60") = sumF12 ' 18 สาขา
        Else
            myDataRow("F60") = ""
        End If

        ' F61 follows the same rule for sumF13: zero or below becomes an empty cell, and a
        ' positive value is stored as its text. A new total column that should hide zeros needs
        ' the same If/Else, because a plain assignment would print the 0.
        If sumF13 > 0 Then
            myDataRow("F61") = sumF13 ' 18 สาขา
        Else
            myDataRow("F61") = ""
        End If
        ' F62 has no such guard, so a zero sumF14 prints as "0" while zeros in F60 and F61 print
        ' blank. Keep this difference in mind if the three cells are read as a group.
        myDataRow("F62") = sumF14 ' 18 สาขา
        myDataRow("F63") = F63 ' 18 สาขา
        myDataRow("F64") = F64 ' 18 สาขา
        myDataRow("F65") = F65 ' 18 สาขา
        myDataRow("F66") = F66 ' 18 สาขา 
        myDataRow("F67") = F67 ' 18 สาขา
        ' F68 opens a repeating block of six columns: a total from the sumF2_ series followed by
        ' five direct copies. The totals land at F68, F74, F80, F86, F92, F98, F104, F110, F116,
        ' F122 and F128, each six columns after the one before.
        myDataRow("F68") = sumF2_1
        ' F69 to F73 are the five direct copies between the totals at F68 and F74. The same
        ' five-plus-one shape repeats up to F128, so a column added inside the block would shift
        ' this spacing.
        myDataRow("F69") = F69 ' 18 สาขา
        myDataRow("F70") = F70 ' 18 สาขา
        myDataRow("F71") = F71 ' 18 สาขา
        myDataRow("F72") = F72 ' 18 สาขา
        myDataRow("F73") = F73 ' 18 สาขา 
        myDataRow("F74") = sumF2_2
        myDataRow("F75") = F75 ' 18 สาขา
        myDataRow("F76") = F76 ' 18 สาขา
        myDataRow("F77") = F77 ' 18 สาขา
        myDataRow("F78") = F78 ' 18 สาขา
        myDataRow("F79") = F79 ' 18 สาขา 
        myDataRow("F80") = sumF2_3
        myDataRow("F81") = F81 ' 18 สาขา
        myDataRow("F82") = F82 ' 18 สาขา
        myDataRow("F83") = F83 ' 18 สาขา
        myDataRow("F84") = F84 ' 18 สาขา
        myDataRow("F85") = F85 ' 18 สาขา 
        myDataRow("F86") = sumF2_4
        myDataRow("F87") = F87 ' 18 สาขา
        myDataRow("F88") = F88 ' 18 สาขา
        myDataRow("F89") = F89 ' 18 สาขา
        myDataRow("F90") = F90 ' 18 สาขา
        myDataRow("F91") = F91 ' 18 สาขา 
        ' The suffix of the sumF2_ total jumps here, from 4 at F86 to 9 at F92, while the column
        ' step stays six. Only these assignments give which total belongs to which column.
        myDataRow("F92") = sumF2_9
        myDataRow("F93") = F93 ' 18 สาขา
        myDataRow("F94") = F94 ' 18 สาขา
        myDataRow("F95") = F95 ' 18 สาขา
        myDataRow("F96") = F96 ' 18 สาขา
        myDataRow("F97") = F97 ' 18 สาขา 
        myDataRow("F98") = sumF2_10
        myDataRow("F99") = F99 ' 18 สาขา
        myDataRow("F100") = F100 ' 18 สาขา
        myDataRow("F101") = F101 ' 18 สาขา
        myDataRow("F102") = F102 ' 18 สาขา
        myDataRow("F103") = F103 ' 18 สาขา 
        myDataRow("F104") = sumF2_11
        myDataRow("F105") = F105 ' 18 สาขา
        myDataRow("F106") = F106 ' 18 สาขา
        myDataRow("F107") = F107 ' 18 สาขา
        myDataRow("F108") = F108 ' 18 สาขา
        myDataRow("F109") = F109 ' 18 สาขา 
        myDataRow("F110") = sumF2_12
        myDataRow("F111") = F111 ' 18 สาขา
        myDataRow("F112") = F112 ' 18 สาขา
        myDataRow("F113") = F113 ' 18 สาขา
        myDataRow("F114") = F114 ' 18 สาขา
        myDataRow("F115") = F115 ' 18 สาขา 
        ' F116 is the only cell that joins two totals into one text. sumF2_13 and sumF2_14 are
        ' each converted with ToString and placed on either side of a slash, so values 4 and 10
        ' give "4/10". No division is done; the report receives the combined text as it is.
        myDataRow("F116") = sumF2_13.ToString & "/" & sumF2_14.ToString
        myDataRow("F117") = F117 ' 18 สาขา
        myDataRow("F118") = F118 ' 18 สาขา
        myDataRow("F119") = F119 ' 18 สาขา
        myDataRow("F120") = F120 ' 18 สาขา
        myDataRow("F121") = F121 ' 18 สาขา 
        ' F122 goes back to a single total, sumF2_15, keeping the six-column step after F116.
        myDataRow("F122") = sumF2_15
        myDataRow("F123") = F123 ' 18 สาขา
        myDataRow("F124") = F124 ' 18 สาขา
        myDataRow("F125") = F125 ' 18 สาขา
        myDataRow("F126") = F126 ' 18 สาขา
        myDataRow("F127") = F127 ' 18 สาขา 
        ' F128, holding sumF2_16, is the last total of the six-column block.
        myDataRow("F128") = sumF2_16
        ' F129 starts a run of 101 direct copies up to F229, with no totals between them.
        myDataRow("F129") = F129 ' 18 สาขา
        myDataRow("F130") = F130 ' 18 สาขา
        myDataRow("F131") = F131 ' 18 สาขา
        myDataRow("F132") = F132 ' 18 สาขา
        myDataRow("F133") = F133 ' 18 สาขา 
        myDataRow("F134") = F134 ' 18 สาขา
        myDataRow("F135") = F135 ' 18 สาขา
        myDataRow("F136") = F136 ' 18 สาขา
        myDataRow("F137") = F137 ' 18 สาขา
        myDataRow("F138") = F138 ' 18 สาขา 
        myDataRow("F139") = F139 ' 18 สาขา
        myDataRow("F140") = F140 ' 18 สาขา
        myDataRow("F141") = F141 ' 18 สาขา
        myDataRow("F142") = F142 ' 18 สาขา
        myDataRow("F143") = F143 ' 18 สาขา 
        myDataRow("F144") = F144 ' 18 สาขา
        myDataRow("F145") = F145 ' 18 สาขา
        myDataRow("F146") = F146 ' 18 สาขา
        myDataRow("F147") = F147 ' 18 สาขา
        myDataRow("F148") = F148 ' 18 สาขา 
        myDataRow("F149") = F149 ' 18 สาขา
        myDataRow("F150") = F150 ' 18 สาขา
        myDataRow("F151") = F151 ' 18 สาขา
        myDataRow("F152") = F152 ' 18 สาขา
        myDataRow("F153") = F153 ' 18 สาขา 
        myDataRow("F154") = F154 ' 18 สาขา
        myDataRow("F155") = F155 ' 18 สาขา
        myDataRow("F156") = F156 ' 18 สาขา
        myDataRow("F157") = F157 ' 18 สาขา
        myDataRow("F158") = F158 ' 18 สาขา 
        myDataRow("F159") = F159 ' 18 สาขา
        myDataRow("F160") = F160 ' 18 สาขา
        myDataRow("F161") = F161 ' 18 สาขา
        myDataRow("F162") = F162 ' 18 สาขา
        myDataRow("F163") = F163 ' 18 สาขา 
        myDataRow("F164") = F164 ' 18 สาขา
        myDataRow("F165") = F165 ' 18 สาขา
        myDataRow("F166") = F166 ' 18 สาขา
        myDataRow("F167") = F167 ' 18 สาขา
        myDataRow("F168") = F168 ' 18 สาขา 
        myDataRow("F169") = F169 ' 18 สาขา
        myDataRow("F170") = F170 ' 18 สาขา
        myDataRow("F171") = F171 ' 18 สาขา
        myDataRow("F172") = F172 ' 18 สาขา
        myDataRow("F173") = F173 ' 18 สาขา 
        myDataRow("F174") = F174 ' 18 สาขา
        myDataRow("F175") = F175 ' 18 สาขา
        myDataRow("F176") = F176 ' 18 สาขา
        myDataRow("F177") = F177 ' 18 สาขา
        myDataRow("F178") = F178 ' 18 สาขา 
        myDataRow("F179") = F179 ' 18 สาขา
        myDataRow("F180") = F180 ' 18 สาขา
        myDataRow("F181") = F181 ' 18 สาขา
        myDataRow("F182") = F182 ' 18 สาขา
        myDataRow("F183") = F183 ' 18 สาขา 
        myDataRow("F184") = F184 ' 18 สาขา
        myDataRow("F185") = F185 ' 18 สาขา
        myDataRow("F186") = F186 ' 18 สาขา
        myDataRow("F187") = F187 ' 18 สาขา
        myDataRow("F188") = F188 ' 18 สาขา 
        myDataRow("F189") = F189 ' 18 สาขา
        myDataRow("F190") = F190 ' 18 สาขา
        myDataRow("F191") = F191 ' 18 สาขา
        myDataRow("F192") = F192 ' 18 สาขา
        myDataRow("F193") = F193 ' 18 สาขา 
        myDataRow("F194") = F194 ' 18 สาขา
        myDataRow("F195") = F195 ' 18 สาขา
        myDataRow("F196") = F196 ' 18 สาขา
        myDataRow("F197") = F197 ' 18 สาขา
        myDataRow("F198") = F198 ' 18 สาขา 
        myDataRow("F199") = F199 ' 18 สาขา
        myDataRow("F200") = F200 ' 18 สาขา
        myDataRow("F201") = F201 ' 18 สาขา
        myDataRow("F202") = F202 ' 18 สาขา
        myDataRow("F203") = F203 ' 18 สาขา 
        myDataRow("F204") = F204 ' 18 สาขา
        myDataRow("F205") = F205 ' 18 สาขา
        myDataRow("F206") = F206 ' 18 สาขา
        myDataRow("F207") = F207 ' 18 สาขา
        myDataRow("F208") = F208 ' 18 สาขา 
        myDataRow("F209") = F209 ' 18 สาขา
        myDataRow("F210") = F210 ' 18 สาขา
        myDataRow("F211") = F211 ' 18 สาขา
        myDataRow("F212") = F212 ' 18 สาขา
        myDataRow("F213") = F213 ' 18 สาขา 
        myDataRow("F214") = F214 ' 18 สาขา
        myDataRow("F215") = F215 ' 18 สาขา
        myDataRow("F216") = F216 ' 18 สาขา
        myDataRow("F217") = F217 ' 18 สาขา
        myDataRow("F218") = F218 ' 18 สาขา 
        myDataRow("F219") = F219 ' 18 สาขา
        myDataRow("F220") = F220 ' 18 สาขา
        myDataRow("F221") = F221 ' 18 สาขา
        myDataRow("F222") = F222 ' 18 สาขา
        myDataRow("F223") = F223 ' 18 สาขา 
        myDataRow("F224") = F224 ' 18 สาขา
        myDataRow("F225") = F225 ' 18 สาขา
        myDataRow("F226") = F226 ' 18 สาขา
        myDataRow("F227") = F227 ' 18 สาขา
        myDataRow("F228") = F228 ' 18 สาขา 
        myDataRow("F229") = F229 ' 18 สาขา
        ' F230 takes sumF4_1 instead of a member named F230. This starts a short second series of
        ' totals near the end of the row.
        myDataRow("F230") = sumF4_1 ' 18 สาขา
        ' F231 to F235 are direct copies between the two sumF4_ totals.
        myDataRow("F231") = F231 ' 18 สาขา
        myDataRow("F232") = F232 ' 18 สาขา
        myDataRow("F233") = F233 ' 18 สาขา 
        myDataRow("F234") = F234 ' 18 สาขา
        myDataRow("F235") = F235 ' 18 สาขา
        ' F236 takes sumF4_2, six columns after F230, the same step as the sumF2_ block.
        myDataRow("F236") = sumF4_2 ' 18 สาขา
        myDataRow("F237") = F237 ' 18 สาขา
        myDataRow("F238") = F238 ' 18 สาขา
        myDataRow("F239") = F239 ' 18 สาขา
        myDataRow("F240") = F220 ' 18 สาขา
        myDataRow("F240") = F240 ' 18 สาขา
        myDataRow("F241") = F241 ' 18 สาขา
        myDataRow("F242") = F242 ' 18 สาขา
        myDataRow("F243") = F243 ' 18 สาขา 
        myDataRow("F244") = F244 ' 18 สาขา
        myDataRow("F245") = F245 ' 18 สาขา
        myDataRow("F246") = F246 ' 18 สาขา
        myDataRow("F247") = F247 ' 18 สาขา
        myDataRow("F248") = F248 ' 18 สาขา 
        myDataRow("F249") = F249 ' 18 สาขา
        myDataRow("F250") = F250 ' 18 สาขา
        myDataRow("F251") = F251 ' 18 สาขา
        myDataRow("F252") = F252 ' 18 สาขา
        ' F253 is the last column. Every column from F0 to F253 has now been given a value, so no
        ' cell is left at its initial DBNull.
        myDataRow("F253") = F253 ' 18 สาขา 
        ' Rows.Add attaches the row to its table. NewRow alone only creates a detached row, which
        ' is not counted in Rows and would not reach the report. The table therefore holds exactly
        ' one row, and the report shows that single record.
        myDatatable.Rows.Add(myDataRow)


        ' The Clear call above leaves dsRpt with no tables, so after this Add it holds this table
        ' alone at index 0, which is what the binding below reads. If dsRpt already held tables at
        ' this point, Tables(0) would refer to an older one and the report would show its data
        ' instead.
        dsRpt.Tables.Add(myDatatable)

        ' A new viewer form is created on each click, so each report opens in its own form
        ' instance.
        Dim f As New frmReportView
        Dim txEstimateDate As Microsoft.Reporting.WinForms.ReportParameter = New ReportParameter("RateId")

        ' The report definition is loaded from a Reports subfolder next to the running executable,
        ' with the path built by joining strings onto Application.StartupPath. The rdlc file has
        ' to be deployed there, because setting the path does not check that the file exists.
        f.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpt0110.rdlc"
        ' Clearing before adding ensures only the one data source set up below is registered with
        ' this report.
        f.ReportViewer1.LocalReport.DataSources.Clear()
        ' The name has to match the dataset name inside the rdlc. LocalReport finds data sources
        ' by that name, and a mismatch makes rendering fail with a missing data source error.
        CurrentReportDataSource.Name = "DataSet1"
        ' Value is set to the table just added to dsRpt, the one-row table with 254 columns. The
        ' report's fields reach its cells through the column names F0 to F253.
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        ' The source is added only after Name and Value are both set, so the report's collection
        ' holds it fully set up.
        f.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' strForTest is compared as text. When it equals "1", the Then branch is empty: the report
        ' is bound but the viewer never opens, and the handler ends. Any other value opens the
        ' viewer.
        If ClsLicense.strForTest = "1" Then
        Else
            ' ShowDialog opens the viewer modally and blocks this handler until the user closes
            ' it. While the viewer is open the print button cannot be clicked again, and dsRpt
            ' keeps this run's table.
            f.ShowDialog()
        End If

    End Sub


End Class
