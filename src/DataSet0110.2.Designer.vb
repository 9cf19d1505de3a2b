Option Strict Off
Option Explicit On

Partial Public Class DataSet0110
    Inherits Global.System.Data.DataSet
    
    Partial Public Class DataTable1DataTable
        Inherits Global.System.Data.TypedTableBase(Of DataTable1Row)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddDataTable1Row( _
                    ByVal F0 As String,  _
                    ByVal F1 As String,  _
                    ByVal F2 As String,  _
                    ByVal F3 As String,  _
                    ByVal F4 As String,  _
                    ByVal F5 As String,  _
                    ByVal F6 As String,  _
                    ByVal F7 As String,  _
                    ByVal F8 As String,  _
                    ByVal F9 As String,  _
                    ByVal F10 As String,  _
                    ByVal F11 As String,  _
                    ByVal F12 As String,  _
                    ByVal F13 As String,  _
                    ByVal F14 As String,  _
                    ByVal F15 As String,  _
                    ByVal F16 As String,  _
                    ByVal F17 As String,  _
                    ByVal F18 As String,  _
                    ByVal F19 As String,  _
                    ByVal F20 As String,  _
                    ByVal F21 As String,  _
                    ByVal F22 As String,  _
                    ByVal F23 As String,  _
                    ByVal F24 As String,  _
                    ByVal F25 As String,  _
                    ByVal F26 As String,  _
                    ByVal F27 As String,  _
                    ByVal F28 As String,  _
                    ByVal F29 As String,  _
                    ByVal F30 As String,  _
                    ByVal F31 As String,  _
                    ByVal F32 As String,  _
                    ByVal F33 As String,  _
                    ByVal F34 As String,  _
                    ByVal F35 As String,  _
                    ByVal F36 As String,  _
                    ByVal F37 As String,  _
                    ByVal F38 As String,  _
                    ByVal F39 As String,  _
                    ByVal F40 As String,  _
                    ByVal F41 As String,  _
                    ByVal F42 As String,  _
                    ByVal F43 As String,  _
                    ByVal F44 As String,  _
                    ByVal F45 As String,  _
                    ByVal F46 As String,  _
                    ByVal F47 As String,  _
                    ByVal F48 As String,  _
                    ByVal F49 As String,  _
                    ByVal F50 As String,  _
                    ByVal F51 As String,  _
                    ByVal F52 As String,  _
                    ByVal F53 As String,  _
                    ByVal F54 As String,  _
                    ByVal F55 As String,  _
                    ByVal F56 As String,  _
                    ByVal F57 As String,  _
                    ByVal F58 As String,  _
                    ByVal F59 As String,  _
                    ByVal F60 As String,  _
                    ByVal F61 As String,  _
                    ByVal F62 As String,  _
                    ByVal F63 As String,  _
                    ByVal F64 As String,  _
                    ByVal F65 As String,  _
                    ByVal F66 As String,  _
                    ByVal F67 As String,  _
                    ByVal F68 As String,  _
                    ByVal F69 As String,  _
                    ByVal F70 As String,  _
                    ByVal F71 As String,  _
                    ByVal F72 As String,  _
                    ByVal F73 As String,  _
                    ByVal F74 As String,  _
                    ByVal F75 As String,  _
                    ByVal F76 As String,  _
                    ByVal F77 As String,  _
                    ByVal F78 As String,  _
                    ByVal F79 As String,  _
                    ByVal F80 As String,  _
                    ByVal F81 As String,  _
                    ByVal F82 As String,  _
                    ByVal F83 As String,  _
                    ByVal F84 As String,  _
                    ByVal F85 As String,  _
                    ByVal F86 As String,  _
                    ByVal F87 As String,  _
                    ByVal F88 As String,  _
                    ByVal F89 As String,  _
                    ByVal F90 As String,  _
                    ByVal F91 As String,  _
                    ByVal F92 As String,  _
                    ByVal F93 As String,  _
                    ByVal F94 As String,  _
                    ByVal F95 As String,  _
                    ByVal F96 As String,  _
                    ByVal F97 As String,  _
                    ByVal F98 As String,  _
                    ByVal F99 As String,  _
                    ByVal F100 As String,  _
                    ByVal F101 As String,  _
                    ByVal F102 As String,  _
                    ByVal F103 As String,  _
                    ByVal F104 As String,  _
                    ByVal F105 As String,  _
                    ByVal F106 As String,  _
                    ByVal F107 As String,  _
                    ByVal F108 As String,  _
                    ByVal F109 As String,  _
                    ByVal F110 As String,  _
                    ByVal F111 As String,  _
                    ByVal F112 As String,  _
                    ByVal F113 As String,  _
                    ByVal F114 As String,  _
                    ByVal F115 As String,  _
                    ByVal F116 As String,  _
                    ByVal F117 As String,  _
                    ByVal F118 As String,  _
                    ByVal F119 As String,  _
                    ByVal F120 As String,  _
                    ByVal F121 As String,  _
                    ByVal F122 As String,  _
                    ByVal F123 As String,  _
                    ByVal F124 As String,  _
                    ByVal F125 As String,  _
                    ByVal F126 As String,  _
                    ByVal F127 As String,  _
                    ByVal F128 As String,  _
                    ByVal F129 As String,  _
                    ByVal F130 As String,  _
                    ByVal F131 As String,  _
                    ByVal F132 As String,  _
                    ByVal F133 As String,  _
                    ByVal F134 As String,  _
                    ByVal F135 As String,  _
                    ByVal F136 As String,  _
                    ByVal F137 As String,  _
                    ByVal F138 As String,  _
                    ByVal F139 As String,  _
                    ByVal F140 As String,  _
                    ByVal F141 As String,  _
                    ByVal F142 As String,  _
                    ByVal F143 As String,  _
                    ByVal F144 As String,  _
                    ByVal F145 As String,  _
                    ByVal F146 As String,  _
                    ByVal F147 As String,  _
                    ByVal F148 As String,  _
                    ByVal F149 As String,  _
                    ByVal F150 As String,  _
                    ByVal F151 As String,  _
                    ByVal F152 As String,  _
                    ByVal F153 As String,  _
                    ByVal F154 As String,  _
                    ByVal F155 As String,  _
                    ByVal F156 As String,  _
                    ByVal F157 As String,  _
                    ByVal F158 As String,  _
                    ByVal F159 As String,  _
                    ByVal F160 As String,  _
                    ByVal F161 As String,  _
                    ByVal F162 As String,  _
                    ByVal F163 As String,  _
                    ByVal F164 As String,  _
                    ByVal F165 As String,  _
                    ByVal F166 As String,  _
                    ByVal F167 As String,  _
                    ByVal F168 As String,  _
                    ByVal F169 As String,  _
                    ByVal F170 As String,  _
                    ByVal F171 As String,  _
                    ByVal F172 As String,  _
                    ByVal F173 As String,  _
                    ByVal F174 As String,  _
                    ByVal F175 As String,  _
                    ByVal F176 As String,  _
                    ByVal F177 As String,  _
                    ByVal F178 As String,  _
                    ByVal F179 As String,  _
                    ByVal F180 As String,  _
                    ByVal F181 As String,  _
                    ByVal F182 As String,  _
                    ByVal F183 As String,  _
                    ByVal F184 As String,  _
                    ByVal F185 As String,  _
                    ByVal F186 As String,  _
                    ByVal F187 As String,  _
                    ByVal F188 As String,  _
                    ByVal F190 As String,  _
                    ByVal F191 As String,  _
                    ByVal F192 As String,  _
                    ByVal F193 As String,  _
                    ByVal F194 As String,  _
                    ByVal F195 As String,  _
                    ByVal F196 As String,  _
                    ByVal F197 As String,  _
                    ByVal F198 As String,  _
                    ByVal F199 As String,  _
                    ByVal F200 As String,  _
                    ByVal F201 As String,  _
                    ByVal F202 As String,  _
                    ByVal F203 As String,  _
                    ByVal F204 As String,  _
                    ByVal F205 As String,  _
                    ByVal F206 As String,  _
                    ByVal F207 As String,  _
                    ByVal F208 As String,  _
                    ByVal F209 As String,  _
                    ByVal F210 As String,  _
                    ByVal F211 As String,  _
                    ByVal F212 As String,  _
                    ByVal F213 As String,  _
                    ByVal F214 As String,  _
                    ByVal F215 As String,  _
                    ByVal F216 As String,  _
                    ByVal F217 As String,  _
                    ByVal F218 As String,  _
                    ByVal F219 As String,  _
                    ByVal F220 As String,  _
                    ByVal F221 As String,  _
                    ByVal F222 As String,  _
                    ByVal F223 As String,  _
                    ByVal F224 As String,  _
                    ByVal F225 As String,  _
                    ByVal F226 As String,  _
                    ByVal F227 As String,  _
                    ByVal F228 As String,  _
                    ByVal F229 As String,  _
                    ByVal F230 As String,  _
                    ByVal F231 As String,  _
                    ByVal F232 As String,  _
                    ByVal F233 As String,  _
                    ByVal F234 As String,  _
                    ByVal F235 As String,  _
                    ByVal F236 As String,  _
                    ByVal F237 As String,  _
                    ByVal F238 As String,  _
                    ByVal F239 As String,  _
                    ByVal F240 As String,  _
                    ByVal F241 As String,  _
                    ByVal F242 As String,  _
                    ByVal F243 As String,  _
                    ByVal F244 As String,  _
                    ByVal F245 As String,  _
                    ByVal F246 As String,  _
                    ByVal F247 As String,  _
                    ByVal F248 As String,  _
                    ByVal F249 As String,  _
                    ByVal F250 As String,  _
                    ByVal F251 As String,  _
                    ByVal F252 As String,  _
                    ByVal F253 As String,  _
                    ByVal F254 As String,  _
                    ByVal F255 As String,  _
                    ByVal F256 As String,  _
                    ByVal F257 As String,  _
                    ByVal F258 As String,  _
                    ByVal F259 As String,  _
                    ByVal F260 As String,  _
                    ByVal F261 As String,  _
                    ByVal F262 As String,  _
                    ByVal F263 As String,  _
                    ByVal F264 As String,  _
                    ByVal F265 As String,  _
                    ByVal F266 As String,  _
                    ByVal F267 As String,  _
                    ByVal F368 As String,  _
                    ByVal F369 As String,  _
                    ByVal F370 As String,  _
                    ByVal F371 As String,  _
                    ByVal F372 As String,  _
                    ByVal F373 As String,  _
                    ByVal F374 As String,  _
                    ByVal F375 As String,  _
                    ByVal F376 As String,  _
                    ByVal F377 As String,  _
                    ByVal F378 As String,  _
                    ByVal F379 As String,  _
                    ByVal F380 As String,  _
                    ByVal F381 As String,  _
                    ByVal F382 As String,  _
                    ByVal F383 As String,  _
                    ByVal F384 As String,  _
                    ByVal F385 As String,  _
                    ByVal F386 As String,  _
                    ByVal F387 As String,  _
                    ByVal F388 As String,  _
                    ByVal F389 As String,  _
                    ByVal F390 As String,  _
                    ByVal F391 As String,  _
                    ByVal F392 As String,  _
                    ByVal F393 As String,  _
                    ByVal F394 As String,  _
                    ByVal F395 As String,  _
                    ByVal F396 As String,  _
                    ByVal F397 As String,  _
                    ByVal F398 As String,  _
                    ByVal F399 As String,  _
                    ByVal F400 As String,  _
                    ByVal F401 As String,  _
                    ByVal F402 As String,  _
                    ByVal F403 As String,  _
                    ByVal F404 As String,  _
                    ByVal F405 As String,  _
                    ByVal F406 As String,  _
                    ByVal F407 As String,  _
                    ByVal F408 As String,  _
                    ByVal F409 As String,  _
                    ByVal F410 As String,  _
                    ByVal F411 As String,  _
                    ByVal F412 As String,  _
                    ByVal F413 As String,  _
                    ByVal F414 As String,  _
                    ByVal F415 As String,  _
                    ByVal F416 As String,  _
                    ByVal F417 As String,  _
                    ByVal F418 As String,  _
                    ByVal F419 As String,  _
                    ByVal F420 As String,  _
                    ByVal F189 As String) As DataTable1Row
            Dim rowDataTable1Row As DataTable1Row = CType(Me.NewRow,DataTable1Row)
            Dim columnValuesArray() As Object = New Object() {F0, F1, F2, F3, F4, F5, F6, F7, F8, F9, F10, F11, F12, F13, F14, F15, F16, F17, F18, F19, F20, F21, F22, F23, F24, F25, F26, F27, F28, F29, F30, F31, F32, F33, F34, F35, F36, F37, F38, F39, F40, F41, F42, F43, F44, F45, F46, F47, F48, F49, F50, F51, F52, F53, F54, F55, F56, F57, F58, F59, F60, F61, F62, F63, F64, F65, F66, F67, F68, F69, F70, F71, F72, F73, F74, F75, F76, F77, F78, F79, F80, F81, F82, F83, F84, F85, F86, F87, F88, F89, F90, F91, F92, F93, F94, F95, F96, F97, F98, F99, F100, F101, F102, F103, F104, F105, F106, F107, F108, F109, F110, F111, F112, F113, F114, F115, F116, F117, F118, F119, F120, F121, F122, F123, F124, F125, F126, F127, F128, F129, F130, F131, F132, F133, F134, F135, F136, F137, F138, F139, F140, F141, F142, F143, F144, F145, F146, F147, F148, F149, F150, F151, F152, F153, F154, F155, F156, F157, F158, F159, F160, F161, F162, F163, F164, F165, F166, F167, F168, F169, F170, F171, F172, F173, F174, F175, F176, F177, F178, F179, F180, F181, F182, F183, F184, F185, F186, F187, F188, F190, F191, F192, F193, F194, F195, F196, F197, F198, F199, F200, F201, F202, F203, F204, F205, F206, F207, F208, F209, F210, F211, F212, F213, F214, F215, F216, F217, F218, F219, F220, F221, F222, F223, F224, F225, F226, F227, F228, F229, F230, F231, F232, F233, F234, F235, F236, F237, F238, F239, F240, F241, F242, F243, F244, F245, F246, F247, F248, F249, F250, F251, F252, F253, F254, F255, F256, F257, F258, F259, F260, F261, F262, F263, F264, F265, F266, F267, F368, F369, F370, F371, F372, F373, F374, F375, F376, F377, F378, F379, F380, F381, F382, F383, F384, F385, F386, F387, F388, F389, F390, F391, F392, F393, F394, F395, F396, F397, F398, F399, F400, F401, F402, F403, F404, F405, F406, F407, F408, F409, F410, F411, F412, F413, F414, F415, F416, F417, F418, F419, F420, F189}
            rowDataTable1Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowDataTable1Row)
            Return rowDataTable1Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As DataTable1DataTable = CType(MyBase.Clone,DataTable1DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New DataTable1DataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
        Friend Sub InitVars()
            Me.columnF0 = MyBase.Columns("F0")
            Me.columnF1 = MyBase.Columns("F1")
            Me.columnF2 = MyBase.Columns("F2")
            Me.columnF3 = MyBase.Columns("F3")
            Me.columnF4 = MyBase.Columns("F4")
            Me.columnF5 = MyBase.Columns("F5")
            Me.columnF6 = MyBase.Columns("F6")
            Me.columnF7 = MyBase.Columns("F7")
            Me.columnF8 = MyBase.Columns("F8")
            Me.columnF9 = MyBase.Columns("F9")
            Me.columnF10 = MyBase.Columns("F10")
            Me.columnF11 = MyBase.Columns("F11")
            Me.columnF12 = MyBase.Columns("F12")
            Me.columnF13 = MyBase.Columns("F13")
            Me.columnF14 = MyBase.Columns("F14")
            Me.columnF15 = MyBase.Columns("F15")
            Me.columnF16 = MyBase.Columns("F16")
            Me.columnF17 = MyBase.Columns("F17")
            Me.columnF18 = MyBase.Columns("F18")
            Me.columnF19 = MyBase.Columns("F19")
            Me.columnF20 = MyBase.Columns("F20")
            Me.columnF21 = MyBase.Columns("F21")
            Me.columnF22 = MyBase.Columns("F22")
            Me.columnF23 = MyBase.Columns("F23")
            Me.columnF24 = MyBase.Columns("F24")
            Me.columnF25 = MyBase.Columns("F25")
            Me.columnF26 = MyBase.Columns("F26")
            Me.columnF27 = MyBase.Columns("F27")
            Me.columnF28 = MyBase.Columns("F28")
            Me.columnF29 = MyBase.Columns("F29")
            Me.columnF30 = MyBase.Columns("F30")
            Me.columnF31 = MyBase.Columns("F31")
            Me.columnF32 = MyBase.Columns("F32")
            Me.columnF33 = MyBase.Columns("F33")
            Me.columnF34 = MyBase.Columns("F34")
            Me.columnF35 = MyBase.Columns("F35")
            Me.columnF36 = MyBase.Columns("F36")
            Me.columnF37 = MyBase.Columns("F37")
            Me.columnF38 = MyBase.Columns("F38")
            Me.columnF39 = MyBase.Columns("F39")
            Me.columnF40 = MyBase.Columns("F40")
            Me.columnF41 = MyBase.Columns("F41")
            Me.columnF42 = MyBase.Columns("F42")
            Me.columnF43 = MyBase.Columns("F43")
            Me.columnF44 = MyBase.Columns("F44")
            Me.columnF45 = MyBase.Columns("F45")
            Me.columnF46 = MyBase.Columns("F46")
            Me.columnF47 = MyBase.Columns("F47")
            Me.columnF48 = MyBase.Columns("F48")
            Me.columnF49 = MyBase.Columns("F49")
            Me.columnF50 = MyBase.Columns("F50")
            Me.columnF51 = MyBase.Columns("F51")
            Me.columnF52 = MyBase.Columns("F52")
            Me.columnF53 = MyBase.Columns("F53")
            Me.columnF54 = MyBase.Columns("F54")
            Me.columnF55 = MyBase.Columns("F55")
            Me.columnF56 = MyBase.Columns("F56")
            Me.columnF57 = MyBase.Columns("F57")
            Me.columnF58 = MyBase.Columns("F58")
            Me.columnF59 = MyBase.Columns("F59")
            Me.columnF60 = MyBase.Columns("F60")
            Me.columnF61 = MyBase.Columns("F61")
            Me.columnF62 = MyBase.Columns("F62")
            Me.columnF63 = MyBase.Columns("F63")
            Me.columnF64 = MyBase.Columns("F64")
            Me.columnF65 = MyBase.Columns("F65")
            Me.columnF66 = MyBase.Columns("F66")
            Me.columnF67 = MyBase.Columns("F67")
            Me.columnF68 = MyBase.Columns("F68")
            Me.columnF69 = MyBase.Columns("F69")
            Me.columnF70 = MyBase.Columns("F70")
            Me.columnF71 = MyBase.Columns("F71")
            Me.columnF72 = MyBase.Columns("F72")
            Me.columnF73 = MyBase.Columns("F73")
            Me.columnF74 = MyBase.Columns("F74")
            Me.columnF75 = MyBase.Columns("F75")
            Me.columnF76 = MyBase.Columns("F76")
            Me.columnF77 = MyBase.Columns("F77")
            Me.columnF78 = MyBase.Columns("F78")
            Me.columnF79 = MyBase.Columns("F79")
            Me.columnF80 = MyBase.Columns("F80")
            Me.columnF81 = MyBase.Columns("F81")
            Me.columnF82 = MyBase.Columns("F82")
            Me.columnF83 = MyBase.Columns("F83")
            Me.columnF84 = MyBase.Columns("F84")
            Me.columnF85 = MyBase.Columns("F85")
            Me.columnF86 = MyBase.Columns("F86")
            Me.columnF87 = MyBase.Columns("F87")
            Me.columnF88 = MyBase.Columns("F88")
            Me.columnF89 = MyBase.Columns("F89")
            Me.columnF90 = MyBase.Columns("F90")
            Me.columnF91 = MyBase.Columns("F91")
            Me.columnF92 = MyBase.Columns("F92")
            Me.columnF93 = MyBase.Columns("F93")
            Me.columnF94 = MyBase.Columns("F94")
            Me.columnF95 = MyBase.Columns("F95")
            Me.columnF96 = MyBase.Columns("F96")
            Me.columnF97 = MyBase.Columns("F97")
            Me.columnF98 = MyBase.Columns("F98")
            Me.columnF99 = MyBase.Columns("F99")
            Me.columnF100 = MyBase.Columns("F100")
            Me.columnF101 = MyBase.Columns("F101")
            Me.columnF102 = MyBase.Columns("F102")
            Me.columnF103 = MyBase.Columns("F103")
            Me.columnF104 = MyBase.Columns("F104")
            Me.columnF105 = MyBase.Columns("F105")
            Me.columnF106 = MyBase.Columns("F106")
            Me.columnF107 = MyBase.Columns("F107")
            Me.columnF108 = MyBase.Columns("F108")
            Me.columnF109 = MyBase.Columns("F109")
            Me.columnF110 = MyBase.Columns("F110")
            Me.columnF111 = MyBase.Columns("F111")
            Me.columnF112 = MyBase.Columns("F112")
            Me.columnF113 = MyBase.Columns("F113")
            Me.columnF114 = MyBase.Columns("F114")
            Me.columnF115 = MyBase.Columns("F115")
            Me.columnF116 = MyBase.Columns("F116")
            Me.columnF117 = MyBase.Columns("F117")
            Me.columnF118 = MyBase.Columns("F118")
            Me.columnF119 = MyBase.Columns("F119")
            Me.columnF120 = MyBase.Columns("F120")
            Me.columnF121 = MyBase.Columns("F121")
            Me.columnF122 = MyBase.Columns("F122")
            Me.columnF123 = MyBase.Columns("F123")
            Me.columnF124 = MyBase.Columns("F124")
            Me.columnF125 = MyBase.Columns("F125")
            Me.columnF126 = MyBase.Columns("F126")
            Me.columnF127 = MyBase.Columns("F127")
            Me.columnF128 = MyBase.Columns("F128")
            Me.columnF129 = MyBase.Columns("F129")
            Me.columnF130 = MyBase.Columns("F130")
            Me.columnF131 = MyBase.Columns("F131")
            Me.columnF132 = MyBase.Columns("F132")
            Me.columnF133 = MyBase.Columns("F133")
            Me.columnF134 = MyBase.Columns("F134")
            Me.columnF135 = MyBase.Columns("F135")
            Me.columnF136 = MyBase.Columns("F136")
            Me.columnF137 = MyBase.Columns("F137")
            Me.columnF138 = MyBase.Columns("F138")
            Me.columnF139 = MyBase.Columns("F139")
            Me.columnF140 = MyBase.Columns("F140")
            Me.columnF141 = MyBase.Columns("F141")
            Me.columnF142 = MyBase.Columns("F142")
            Me.columnF143 = MyBase.Columns("F143")
            Me.columnF144 = MyBase.Columns("F144")
            Me.columnF145 = MyBase.Columns("F145")
            Me.columnF146 = MyBase.Columns("F146")
            Me.columnF147 = MyBase.Columns("F147")
            Me.columnF148 = MyBase.Columns("F148")
            Me.columnF149 = MyBase.Columns("F149")
            Me.columnF150 = MyBase.Columns("F150")
            Me.columnF151 = MyBase.Columns("F151")
            Me.columnF152 = MyBase.Columns("F152")
            Me.columnF153 = MyBase.Columns("F153")
            Me.columnF154 = MyBase.Columns("F154")
            Me.columnF155 = MyBase.Columns("F155")
            Me.columnF156 = MyBase.Columns("F156")
            Me.columnF157 = MyBase.Columns("F157")
            Me.columnF158 = MyBase.Columns("F158")
            Me.columnF159 = MyBase.Columns("F159")
            Me.columnF160 = MyBase.Columns("F160")
            Me.columnF161 = MyBase.Columns("F161")
            Me.columnF162 = MyBase.Columns("F162")
            Me.columnF163 = MyBase.Columns("F163")
            Me.columnF164 = MyBase.Columns("F164")
            Me.columnF165 = MyBase.Columns("F165")
            Me.columnF166 = MyBase.Columns("F166")
            Me.columnF167 = MyBase.Columns("F167")
            Me.columnF168 = MyBase.Columns("F168")
            Me.columnF169 = MyBase.Columns("F169")
            Me.columnF170 = MyBase.Columns("F170")
            Me.columnF171 = MyBase.Columns("F171")
            Me.columnF172 = MyBase.Columns("F172")
            Me.columnF173 = MyBase.Columns("F173")
            Me.columnF174 = MyBase.Columns("F174")
            Me.columnF175 = MyBase.Columns("F175")
            Me.columnF176 = MyBase.Columns("F176")
            Me.columnF177 = MyBase.Columns("F177")
            Me.columnF178 = MyBase.Columns("F178")
            Me.columnF179 = MyBase.Columns("F179")
            Me.columnF180 = MyBase.Columns("F180")
            Me.columnF181 = MyBase.Columns("F181")
            Me.columnF182 = MyBase.Columns("F182")
            Me.columnF183 = MyBase.Columns("F183")
            Me.columnF184 = MyBase.Columns("F184")
            Me.columnF185 = MyBase.Columns("F185")
            Me.columnF186 = MyBase.Columns("F186")
            Me.columnF187 = MyBase.Columns("F187")
            Me.columnF188 = MyBase.Columns("F188")
            Me.columnF190 = MyBase.Columns("F190")
            Me.columnF191 = MyBase.Columns("F191")
            Me.columnF192 = MyBase.Columns("F192")
            Me.columnF193 = MyBase.Columns("F193")
            Me.columnF194 = MyBase.Columns("F194")
            Me.columnF195 = MyBase.Columns("F195")
            Me.columnF196 = MyBase.Columns("F196")
            Me.columnF197 = MyBase.Columns("F197")
            Me.columnF198 = MyBase.Columns("F198")
            Me.columnF199 = MyBase.Columns("F199")
            Me.columnF200 = MyBase.Columns("F200")
            Me.columnF201 = MyBase.Columns("F201")
            Me.columnF202 = MyBase.Columns("F202")
            Me.columnF203 = MyBase.Columns("F203")
            Me.columnF204 = MyBase.Columns("F204")
            Me.columnF205 = MyBase.Columns("F205")
            Me.columnF206 = MyBase.Columns("F206")
            Me.columnF207 = MyBase.Columns("F207")
            Me.columnF208 = MyBase.Columns("F208")
            Me.columnF209 = MyBase.Columns("F209")
            Me.columnF210 = MyBase.Columns("F210")
            Me.columnF211 = MyBase.Columns("F211")
            Me.columnF212 = MyBase.Columns("F212")
            Me.columnF213 = MyBase.Columns("F213")
            Me.columnF214 = MyBase.Columns("F214")
            Me.columnF215 = MyBase.Columns("F215")
            Me.columnF216 = MyBase.Columns("F216")
            Me.columnF217 = MyBase.Columns("F217")
            Me.columnF218 = MyBase.Columns("F218")
            Me.columnF219 = MyBase.Columns("F219")
            Me.columnF220 = MyBase.Columns("F220")
            Me.columnF221 = MyBase.Columns("F221")
            Me.columnF222 = MyBase.Columns("F222")
            Me.columnF223 = MyBase.Columns("F223")
            Me.columnF224 = MyBase.Columns("F224")
            Me.columnF225 = MyBase.Columns("F225")
            Me.columnF226 = MyBase.Columns("F226")
            Me.columnF227 = MyBase.Columns("F227")
            Me.columnF228 = MyBase.Columns("F228")
            Me.columnF229 = MyBase.Columns("F229")
            Me.columnF230 = MyBase.Columns("F230")
            Me.columnF231 = MyBase.Columns("F231")
            Me.columnF232 = MyBase.Columns("F232")
            Me.columnF233 = MyBase.Columns("F233")
            Me.columnF234 = MyBase.Columns("F234")
            Me.columnF235 = MyBase.Columns("F235")
            Me.columnF236 = MyBase.Columns("F236")
            Me.columnF237 = MyBase.Columns("F237")
            Me.columnF238 = MyBase.Columns("F238")
            Me.columnF239 = MyBase.Columns("F239")
            Me.columnF240 = MyBase.Columns("F240")
            Me.columnF241 = MyBase.Columns("F241")
            Me.columnF242 = MyBase.Columns("F242")
            Me.columnF243 = MyBase.Columns("F243")
            Me.columnF244 = MyBase.Columns("F244")
            Me.columnF245 = MyBase.Columns("F245")
            Me.columnF246 = MyBase.Columns("F246")
            Me.columnF247 = MyBase.Columns("F247")
            Me.columnF248 = MyBase.Columns("F248")
            Me.columnF249 = MyBase.Columns("F249")
            Me.columnF250 = MyBase.Columns("F250")
            Me.columnF251 = MyBase.Columns("F251")
            Me.columnF252 = MyBase.Columns("F252")
            Me.columnF253 = MyBase.Columns("F253")
            Me.columnF254 = MyBase.Columns("F254")
            Me.columnF255 = MyBase.Columns("F255")
            Me.columnF256 = MyBase.Columns("F256")
            Me.columnF257 = MyBase.Columns("F257")
            Me.columnF258 = MyBase.Columns("F258")
            Me.columnF259 = MyBase.Columns("F259")
            Me.columnF260 = MyBase.Columns("F260")
            Me.columnF261 = MyBase.Columns("F261")
            Me.columnF262 = MyBase.Columns("F262")
            Me.columnF263 = MyBase.Columns("F263")
            Me.columnF264 = MyBase.Columns("F264")
            Me.columnF265 = MyBase.Columns("F265")
            Me.columnF266 = MyBase.Columns("F266")
            Me.columnF267 = MyBase.Columns("F267")
            Me.columnF368 = MyBase.Columns("F368")
            Me.columnF369 = MyBase.Columns("F369")
            Me.columnF370 = MyBase.Columns("F370")
            Me.columnF371 = MyBase.Columns("F371")
            Me.columnF372 = MyBase.Columns("F372")
            Me.columnF373 = MyBase.Columns("F373")
            Me.columnF374 = MyBase.Columns("F374")
            Me.columnF375 = MyBase.Columns("F375")
            Me.columnF376 = MyBase.Columns("F376")
            Me.columnF377 = MyBase.Columns("F377")
            Me.columnF378 = MyBase.Columns("F378")
            Me.columnF379 = MyBase.Columns("F379")
            Me.columnF380 = MyBase.Columns("F380")
            Me.columnF381 = MyBase.Columns("F381")
            Me.columnF382 = MyBase.Columns("F382")
            Me.columnF383 = MyBase.Columns("F383")
            Me.columnF384 = MyBase.Columns("F384")
            Me.columnF385 = MyBase.Columns("F385")
            Me.columnF386 = MyBase.Columns("F386")
            Me.columnF387 = MyBase.Columns("F387")
            Me.columnF388 = MyBase.Columns("F388")
            Me.columnF389 = MyBase.Columns("F389")
            Me.columnF390 = MyBase.Columns("F390")
            Me.columnF391 = MyBase.Columns("F391")
            Me.columnF392 = MyBase.Columns("F392")
            Me.columnF393 = MyBase.Columns("F393")
            Me.columnF394 = MyBase.Columns("F394")
            Me.columnF395 = MyBase.Columns("F395")
            Me.columnF396 = MyBase.Columns("F396")
            Me.columnF397 = MyBase.Columns("F397")
            Me.columnF398 = MyBase.Columns("F398")
            Me.columnF399 = MyBase.Columns("F399")
            Me.columnF400 = MyBase.Columns("F400")
            Me.columnF401 = MyBase.Columns("F401")
            Me.columnF402 = MyBase.Columns("F402")
            Me.columnF403 = MyBase.Columns("F403")
            Me.columnF404 = MyBase.Columns("F404")
            Me.columnF405 = MyBase.Columns("F405")
            Me.columnF406 = MyBase.Columns("F406")
            Me.columnF407 = MyBase.Columns("F407")
            Me.columnF408 = MyBase.Columns("F408")
            Me.columnF409 = MyBase.Columns("F409")
            Me.columnF410 = MyBase.Columns("F410")
            Me.columnF411 = MyBase.Columns("F411")
            Me.columnF412 = MyBase.Columns("F412")
            Me.columnF413 = MyBase.Columns("F413")
            Me.columnF414 = MyBase.Columns("F414")
            Me.columnF415 = MyBase.Columns("F415")
            Me.columnF416 = MyBase.Columns("F416")
            Me.columnF417 = MyBase.Columns("F417")
            Me.columnF418 = MyBase.Columns("F418")
            Me.columnF419 = MyBase.Columns("F419")
            Me.columnF420 = MyBase.Columns("F420")
            Me.columnF189 = MyBase.Columns("F189")
        End Sub
        
    End Class
    
End Class
