''' <summary>
''' Holds the definition of one administration object, built from an action's parameter lines:
''' titles, captions, SQL texts, queries, sections, parameters, and linked sub-, related, authority
''' and monitor objects. get_parms fills it. It looks up the action by number, optionally switches
''' to the action of a named object, then walks that action's key=value lines and sends each one to
''' a field or to a new entry in one of the collections. For linked objects it calls get_parms on
''' new admobj instances with level raised by one. Class_Init, run from New, must come first because
''' it creates the collections the parser adds to. Callers then read the fields through properties,
''' reach parameters by 1-based position through GetParm and ParmOK, and set values through
''' SetParmValues and Set_Schema_Name.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Friend Class admobj
    Private mvarDesc As String 'local copy
    Private mvartitle As String 'local copy
    Private mvarobjname As String 'local copy
    Private mvarCaption As String 'local copy
    Private mvarMode As String 'local copy
    Private mvarobj As String 'local copy
    Private mvarObj_Pass_parms As String 'local copy
    Private mvarCopyFrom As String 'local copy
    Private mvarAuth As String 'local copy
    Private mvarAltSQL As String 'local copy
    Private mvarDelSQL As String
    ''' <summary>
    ''' Slots 1 and 2 hold up to two ADDSQL lines; get_parms never writes slot 0, and AddSQL never
    ''' reads it.
    ''' </summary>
    Private mvarAddSQL(2) As String
    Private mvarParms As String
    Private mvarDoFilter As Boolean
    Private mvarDoSelected As Boolean
    Private mvarMsg_Query As String
    Private mvarAuth_buttons As String
    Private mvarAuth_Flags As String
    Private mvarList_Query As String
    Private mvarFav_CopyList As Boolean
    Private mvarNo_Comments As Boolean
    Private mvarAuth_ObjId As admobj
    ''' <summary>
    ''' Slots 1 to 4 are used. get_parms fills them from an AUTHP line, or sets slots 1 to 3 to
    ''' placeholder strings when AUTH is present and slot 1 is still empty.
    ''' </summary>
    Private mvarAuth_Parms(4) As String
    Private mvarAuth_Gen_DDL As Boolean
    Private mvarActionParm_Count As Int16
    ''' <summary>
    ''' Starts at -1 in Class_Init; nothing in this class changes it afterwards.
    ''' </summary>
    Private mvarEdIndex As Int16
    ''' <summary>
    ''' Although typed Int16, get_parms stores True here, which converts to -1; it stays 0 when no
    ''' parameter line has an en or alten pair.
    ''' </summary>
    Private mvarHas_Enabler As Int16
    Private mvarActionNo As Int16 'local copy
    ''' <summary>
    ''' Positions 1 to 5 are read through ObjParms; position 0 is not used by this class.
    ''' </summary>
    Private mvarObjParms(5) As String
    ''' <summary>
    ''' Set by the parent's get_parms on each sub-, related and monitor object it loads, so a child
    ''' can reach the object that owns it.
    ''' </summary>
    Private mvarParentObj As admobj
    ''' <summary>
    ''' 1-based position in mvarParameters of the parameter whose stype is s, or 0 when no such
    ''' parameter was loaded.
    ''' </summary>
    Private mvarSchema_Parmno As Int16
    Private mvarSchema_Parm As admparm
    ''' <summary>
    ''' 1-based position in mvarParameters of the parameter whose stype is n, or 0 when none was
    ''' loaded.
    ''' </summary>
    Private mvarName_Parmno As Int16
    Private mvarName_Parm As admparm
    Private mvarSchema As String 'local copy
    Private mvarTname As String 'local copy
    Private mvarFullName As String 'local copy
    Private mvarcompare_this As Boolean 'local copy
    Private mvarCompare_OK As String 'local copy
    Private mvarCompare_Result As String 'local copy
    ''' <summary>
    ''' The collections below are created empty in Class_Init and filled by get_parms, each entry
    ''' keyed by its 1-based position as a string.
    ''' </summary>
    Private mvarqueries As Microsoft.VisualBasic.Collection 'local copy
    Private mvarsections As Microsoft.VisualBasic.Collection 'local copy
    Private mvarSQL As Microsoft.VisualBasic.Collection 'local copy
    Private mvarSubObjects As Microsoft.VisualBasic.Collection 'local copy
    Private mvarRelObjects As Microsoft.VisualBasic.Collection 'local copy
    Private mvarParameters As Microsoft.VisualBasic.Collection 'local copy
    ''' <summary>
    ''' Class_Init creates a fresh admmonobj here; the MON lines that get_parms parses go into
    ''' mvarMonObjs instead.
    ''' </summary>
    Private mvaradmmonobj As admmonobj
    Private mvarMonObjs As Microsoft.VisualBasic.Collection 'local copy
    Private mvarPassQuery As String 'local copy
    Private mvarUseCreateReplace As Boolean 'local copy
    Private mvarParmsR As String 'local copy
    ''' <summary>
    ''' Raw text of the SAVEPARMS line, stored as given.
    ''' </summary>
    Private mvarSaveParms As String
    Public Property MonObjs() As Microsoft.VisualBasic.Collection
        Set(ByVal Value As Microsoft.VisualBasic.Collection)
            mvarMonObjs = Value
        End Set
        Get
            MonObjs = mvarMonObjs
        End Get
    End Property

    Public Property admmonobj() As admmonobj
        Set(ByVal Value As admmonobj)
            mvaradmmonobj = Value
        End Set
        Get
            admmonobj = mvaradmmonobj
        End Get
    End Property

    Public Property Auth_buttons() As String
        Set(ByVal Value As String)
            mvarAuth_buttons = Value
        End Set
        Get
            Auth_buttons = mvarAuth_buttons
        End Get
    End Property

    Public Property Parameters() As Microsoft.VisualBasic.Collection
        Set(ByVal Value As Microsoft.VisualBasic.Collection)
            mvarParameters = Value
        End Set
        Get
            Parameters = mvarParameters
        End Get
    End Property

    Public Property passquery() As String
        Set(ByVal Value As String)
            mvarPassQuery = Value
        End Set
        Get
            passquery = mvarPassQuery
        End Get
    End Property

    Public Property UseCreateReplace() As Boolean
        Set(ByVal Value As Boolean)
            mvarUseCreateReplace = Value
        End Set
        Get
            UseCreateReplace = mvarUseCreateReplace
        End Get
    End Property

    Public Property RelObjects() As Microsoft.VisualBasic.Collection
        Set(ByVal Value As Microsoft.VisualBasic.Collection)
            mvarRelObjects = Value
        End Set
        Get
            RelObjects = mvarRelObjects
        End Get
    End Property

    ''' <summary>
    ''' Builds a summary: the title and action number joined by a comma, then one line per parameter
    ''' as name(type). Example: title Tables, action 12 and one parameter tab of type t give
    ''' Tables,12 followed by tab(t).
    ''' </summary>
    Public Function info() As String
        Dim s As String
        Dim Parm As admparm
        s = mvartitle & "," & mvarActionNo
        For Each Parm In mvarParameters
            s &= vbCrLf & Parm.parmname & "(" & Parm.ParmType & ")"
        Next
        Return s
    End Function

    Public Property SubObjects() As Microsoft.VisualBasic.Collection
        Set(ByVal Value As Microsoft.VisualBasic.Collection)
            mvarSubObjects = Value
        End Set
        Get
            SubObjects = mvarSubObjects
        End Get
    End Property

    Public Property sql() As Microsoft.VisualBasic.Collection
        Set(ByVal Value As Microsoft.VisualBasic.Collection)
            mvarSQL = Value
        End Set
        Get
            sql = mvarSQL
        End Get
    End Property

    Public Property sections() As Microsoft.VisualBasic.Collection
        Set(ByVal Value As Microsoft.VisualBasic.Collection)
            mvarsections = Value
        End Set
        Get
            sections = mvarsections
        End Get
    End Property

    Public Property queries() As Microsoft.VisualBasic.Collection
        Set(ByVal Value As Microsoft.VisualBasic.Collection)
            mvarqueries = Value
        End Set
        Get
            queries = mvarqueries
        End Get
    End Property

    Public Property Compare_Result() As String
        Set(ByVal Value As String)
            mvarCompare_Result = Value
        End Set
        Get
            Compare_Result = mvarCompare_Result
        End Get
    End Property

    Public Property Compare_OK() As String
        Set(ByVal Value As String)
            mvarCompare_OK = Value
        End Set
        Get
            Compare_OK = mvarCompare_OK
        End Get
    End Property

    ''' <summary>
    ''' get_parms sets this True on every sub-object it loads.
    ''' </summary>
    Public Property compare_this() As Boolean
        Set(ByVal Value As Boolean)
            mvarcompare_this = Value
        End Set
        Get
            compare_this = mvarcompare_this
        End Get
    End Property

    ''' <summary>
    ''' Set_Schema_Name rebuilds this from Schema and Tname once both are set.
    ''' </summary>
    Public Property fullname() As String
        Set(ByVal Value As String)
            mvarFullName = Value
        End Set
        Get
            fullname = mvarFullName
        End Get
    End Property


    Public Property Tname() As String
        Set(ByVal Value As String)
            mvarTname = Value
        End Set
        Get
            Tname = mvarTname
        End Get
    End Property

    Public Property Schema() As String
        Set(ByVal Value As String)
            mvarSchema = Value
        End Set
        Get
            Schema = mvarSchema
        End Get
    End Property

    Public Property Name_Parmno() As Int16
        Set(ByVal Value As Int16)
            mvarName_Parmno = Value
        End Set
        Get
            Name_Parmno = mvarName_Parmno
        End Get
    End Property


    Public Property Schema_Parmno() As Int16
        Set(ByVal Value As Int16)
            mvarSchema_Parmno = Value
        End Set
        Get
            Schema_Parmno = mvarSchema_Parmno
        End Get
    End Property

    Public Property ParentObj() As admobj
        Set(ByVal Value As admobj)
            mvarParentObj = Value
        End Set
        Get
            ParentObj = mvarParentObj
        End Get
    End Property

    ''' <summary>
    ''' Default property, so obj(i) reads slot i; reads outside 1 to 5 return an empty string
    ''' instead of failing.
    ''' </summary>
    Default Public Property ObjParms(ByVal index As Int16) As String
        Set(ByVal Value As String)
            If index >= 1 And index <= 5 Then
                mvarObjParms(index) = Value
            Else
                mvarObjParms(index) = ""
            End If
        End Set
        Get
            If index >= 1 And index <= 5 Then
                ObjParms = mvarObjParms(index)
            Else
                ObjParms = ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Item and parm_val are the object parameters ObjParms under the names their callers use.
    ''' </summary>
    Public Property Item(ByVal index As Int16) As String
        Set(ByVal Value As String)
            ObjParms(index) = Value
        End Set
        Get
            Item = ObjParms(index)
        End Get
    End Property

    Public WriteOnly Property parm_val(ByVal index As Int16) As String
        Set(ByVal Value As String)
            ObjParms(index) = Value
        End Set
    End Property

    Public Property ActionNo() As Int16
        Set(ByVal Value As Int16)
            mvarActionNo = Value
        End Set
        Get
            ActionNo = mvarActionNo
        End Get
    End Property

    Public Property Has_Enabler() As Int16
        Set(ByVal Value As Int16)
            mvarHas_Enabler = Value
        End Set
        Get
            Has_Enabler = mvarHas_Enabler
        End Get
    End Property

    Public Property EdIndex() As Int16
        Set(ByVal Value As Int16)
            mvarEdIndex = Value
        End Set
        Get
            EdIndex = mvarEdIndex
        End Get
    End Property


    Private Property unused_ActionParm(ByVal index As Int16) As String
        Set(ByVal Value As String)
        End Set
        Get
            unused_ActionParm = ""
        End Get
    End Property

    Private Property ActionParm_Count() As Int16
        Set(ByVal Value As Int16)
            mvarActionParm_Count = Value
        End Set
        Get
            ActionParm_Count = mvarActionParm_Count
        End Get
    End Property
    Public Property Auth_Gen_DDL() As Boolean
        Set(ByVal Value As Boolean)
            mvarAuth_Gen_DDL = Value
        End Set
        Get
            Auth_Gen_DDL = mvarAuth_Gen_DDL
        End Get
    End Property

    ''' <summary>
    ''' Reads outside 1 to 4 return an empty string. After get_parms has seen an AUTH line but no
    ''' AUTHP line, slots 1 to 3 hold &lt;schema&gt;, &lt;name&gt; and &lt;fullname&gt;.
    ''' </summary>
    Public Property Auth_Parms(ByVal index As Int16) As String
        Set(ByVal Value As String)
            If index >= 1 And index <= 4 Then
                mvarAuth_Parms(index) = Value
            Else
                mvarAuth_Parms(index) = ""
            End If
        End Set
        Get
            If index >= 1 And index <= 4 Then
                Auth_Parms = mvarAuth_Parms(index)
            Else
                Auth_Parms = ""
            End If
        End Get
    End Property

    Public Property Auth_ObjId() As admobj
        Set(ByVal Value As admobj)
            mvarAuth_ObjId = Value
        End Set
        Get
            Auth_ObjId = mvarAuth_ObjId
        End Get
    End Property

    Public Property No_Comments() As Boolean
        Set(ByVal Value As Boolean)
            mvarNo_Comments = Value
        End Set
        Get
            No_Comments = mvarNo_Comments
        End Get
    End Property

    Public Property Fav_CopyList() As Boolean
        Set(ByVal Value As Boolean)
            mvarFav_CopyList = Value
        End Set
        Get
            Fav_CopyList = mvarFav_CopyList
        End Get
    End Property

    Public Property List_Query() As String
        Set(ByVal Value As String)
            mvarList_Query = Value
        End Set
        Get
            List_Query = mvarList_Query
        End Get
    End Property

    Public Property Auth_Flags() As String
        Set(ByVal Value As String)
            mvarAuth_Flags = Value
        End Set
        Get
            Auth_Flags = mvarAuth_Flags
        End Get
    End Property

    Public Property Msg_Query() As String
        Set(ByVal Value As String)
            mvarMsg_Query = Value
        End Set
        Get
            Msg_Query = mvarMsg_Query
        End Get
    End Property


    Public Property DoSelected() As Boolean
        Set(ByVal Value As Boolean)
            mvarDoSelected = Value
        End Set
        Get
            DoSelected = mvarDoSelected
        End Get
    End Property

    Public Property DoFilter() As Boolean
        Set(ByVal Value As Boolean)
            mvarDoFilter = Value
        End Set
        Get
            DoFilter = mvarDoFilter
        End Get
    End Property

    Public Property ParmsProperty() As String
        Set(ByVal Value As String)
            mvarParms = Value
        End Set
        Get
            ParmsProperty = mvarParms
        End Get
    End Property

    ''' <summary>
    ''' Reads outside 1 and 2 return an empty string; the slots hold the first two ADDSQL lines in
    ''' the order they appear.
    ''' </summary>
    Public Property AddSQL(ByVal index As Int16) As String
        Set(ByVal Value As String)
            If index >= 1 And index <= 2 Then
                mvarAddSQL(index) = Value
            Else
                mvarAddSQL(index) = ""
            End If
        End Set
        Get
            If index >= 1 And index <= 2 Then
                AddSQL = mvarAddSQL(index)
            Else
                AddSQL = ""
            End If
        End Get
    End Property

    Public Property DelSQL() As String
        Set(ByVal Value As String)
            mvarDelSQL = Value
        End Set
        Get
            DelSQL = mvarDelSQL
        End Get
    End Property

    Public Property AltSQL() As String
        Set(ByVal Value As String)
            mvarAltSQL = Value
        End Set
        Get
            AltSQL = mvarAltSQL
        End Get
    End Property

    Public Property Auth() As String
        Set(ByVal Value As String)
            mvarAuth = Value
        End Set
        Get
            Auth = mvarAuth
        End Get
    End Property

    Public Property CopyFrom() As String
        Set(ByVal Value As String)
            mvarCopyFrom = Value
        End Set
        Get
            CopyFrom = mvarCopyFrom
        End Get
    End Property

    Public Property Obj_Pass_parms() As String
        Set(ByVal Value As String)
            mvarObj_Pass_parms = Value
        End Set
        Get
            Obj_Pass_parms = mvarObj_Pass_parms
        End Get
    End Property

    Public Property obj() As String
        Set(ByVal Value As String)
            mvarobj = Value
        End Set
        Get
            obj = mvarobj
        End Get
    End Property


    Public Property Mode() As String
        Set(ByVal Value As String)
            mvarMode = Value
        End Set
        Get
            Mode = mvarMode
        End Get
    End Property

    Public Property Caption() As String
        Set(ByVal Value As String)
            mvarCaption = Value
        End Set
        Get
            Caption = mvarCaption
        End Get
    End Property

    Public Property objname() As String
        Set(ByVal Value As String)
            mvarobjname = Value
        End Set
        Get
            objname = mvarobjname
        End Get
    End Property


    Public Property title() As String
        Set(ByVal Value As String)
            mvartitle = Value
        End Set
        Get
            title = mvartitle
        End Get
    End Property

    Public Property Desc() As String
        Set(ByVal Value As String)
            mvarDesc = Value
        End Set
        Get
            Desc = mvarDesc
        End Get
    End Property

    ''' <summary>
    ''' Takes a 1-based position in SubObjects and returns the admobj loaded for that entry, or
    ''' Nothing when the position is out of range. The entry's subobj is itself Nothing when
    ''' get_parms ran with get_subobjects off.
    ''' </summary>
    Public Function GetSubObject(ByRef subobj_number As Int16) As admobj
        If subobj_number >= 1 And subobj_number <= mvarSubObjects.Count Then
            GetSubObject = mvarSubObjects.Item(subobj_number).subobj
        Else
            GetSubObject = Nothing
        End If
    End Function

    ''' <summary>
    ''' True exactly when parmno is a valid 1-based position in Parameters; with no parameters,
    ''' every value fails. GetParm checks this before indexing.
    ''' </summary>
    Public Function ParmOK(ByRef parmno As Int16) As Boolean
        ParmOK = parmno >= 1 And parmno <= mvarParameters.Count
    End Function

    ''' <summary>
    ''' Drops the references to the monitor, authority and parent objects and to the monitor list.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        mvaradmmonobj = Nothing
        mvarAuth_ObjId = Nothing
        mvarParentObj = Nothing
        mvarMonObjs = Nothing
    End Sub
    ''' <summary>
    ''' Loads this object from action action_no and returns True on success. It returns False for a
    ''' missing action, too deep a nesting, an undefined or failed sub- or related object, a failed
    ''' authority or monitor load, or any runtime error. Nested calls pass get_subobjects False, so
    ''' a child neither switches through its own obj parameter nor loads its own sub-, authority or
    ''' monitor objects, though it may still load related objects. Parent_Entry is False in every
    ''' nested call, so only the outermost call writes the trace.
    ''' </summary>
    Public Function get_parms(ByRef dbg As AQTDBGroup, ByRef db As AQTDatabase, ByRef action_no As Int16, Optional ByRef get_subobjects As Boolean = True, Optional ByRef ignore_showif As Boolean = False, Optional ByRef Parent_Entry As Boolean = True, Optional ByRef get_object_parms As Boolean = True, Optional ByRef level As Int16 = 0, Optional ByRef get_relobjects As Boolean = True) As Boolean
        ' Any runtime error jumps to L1. L1 reports Erl(), the last numeric label reached (such as
        ' 174 or 560), and leaves the result at its default of False.
        On Error GoTo L1

        ' parmx receives up to ten split fields, used for the RELOBJ list parameters and display
        ' columns.
        Dim parmx(10) As String
        ' objparms holds the calling action's comma-separated objparms, 1-based; they replace
        ' <$$n> markers in the title and in every key.
        Dim objparms(5) As String
        Dim proc_name As String = "admobj_get_parms"
        Dim name As String = ""
        Dim value As String = ""
        Dim sub_name As String = ""
        Dim sub_value As String = ""
        Dim passval As Object = ""
        Dim dbval As String = ""

        Dim next_parm, next_query As Int16
        Dim outpos As Int16
        Dim i, j, use_action As Int16
        Dim parm_objname As String

        Dim Q_sql As admquery
        Dim curact, objact As admactionobj

        Dim l_str As String

        Dim cp As Int16
        Dim wordpos As Int16

        Dim parm_line As String

        Dim new_title As String

        Dim dd_arp As admparm

        Dim key As String
        Dim tvalue As String

        Dim csub As admsubobj

        Dim dd_arow As admrelobj
        Dim dd_ac As admsection
        Dim dd_ads As admsubobj
        Dim dd_ara As admrelobj
        Dim dd_als As admsql
        Dim dd_amo As admmonobj

        Dim rel_obj_name As String
        Dim first_char As String
        Dim obj_name As String
        Dim obj_action_number As Int16
        Dim rel_obj_action_no As Int16
        Dim parm_no As Int16
        Dim auth_act_type As Int16

100:
        ' A zero action number is rejected before any lookup takes place.
        If action_no = 0 Then
102:
            Call MsgBox(proc_name & " called with zero action-no")
            get_parms = False
            Exit Function
        End If

        'Should we pass in the action-object instead ?
        curact = sysadmin.adm_get_action(dbg, action_no)
        If curact Is Nothing Then
            Call MsgBox(proc_name & " cannot find action object")
            get_parms = False
            Exit Function
        End If
        ' Each nested load passes level + 1, so this stops chains more than five loads deep, for
        ' example two objects that name each other as sub-objects. The result stays False.
        If level > 5 Then
            Call MsgBox("get_parms has detected a possible recursive situation")
            Exit Function
        End If
104:
        If Parent_Entry = True Then
106:
            next_parm = next_parm
        End If

108:
        ' parm_no counts only the bracketed parameter lines, so it matches each parameter's
        ' position in mvarParameters.
        parm_no = 0
120:
        ' outpos counts ADDSQL lines so that only the first two are stored.
        outpos = 0
122:
        ' use_action stays action_no unless the action names another object through its obj
        ' parameter.
        use_action = action_no

        'Search this action to see if it is a user-object or transfer-object etc
        'If so get the object-name and then search for the action_no of this object.
124:
        next_query = 0
        new_title = ""
        ' objact is the action whose title and key lines are parsed. curact still supplies obj,
        ' parms, parmsR and mode below.
        objact = curact 'Initialise possibly incorrectly

126:
        ' The switch happens only when both flags are set, so nested loads, which pass
        ' get_subobjects False, always parse their own action.
        If (get_subobjects And get_object_parms) = True Then
            Dim sparms As String

128:
            parm_objname = sysadmin.adm_get_one_parm_obj(curact, "obj")
130:
            If parm_objname <> "" Then
132:
                sparms = sysadmin.adm_get_one_parm_obj(curact, "objparms")
134:
                If Len(sparms) > 0 Then
136:
                    ' Splits the objparms value into objparms(1..5). The returned count becomes
                    ' next_query, the upper bound of both <$$n> substitution loops; it stays 0
                    ' when there are no objparms.
                    next_query = splitup_line_simple(sparms, ",", 5, objparms, True, False, False, False, "", False, False, False)
                End If
                ' When the calling action has a passquery, its own title replaces the computed
                ' title at the end of this function.
                mvarPassQuery = sysadmin.adm_get_one_parm_obj(curact, "passquery")
                If mvarPassQuery <> "" Then
                    new_title = curact.title
                End If

138:
                ' Finds the action that defines the named object; that action's lines, not
                ' curact's, are parsed below.
                use_action = sysadmin.adm_get_action_for_obj(db, dbg, parm_objname)
                objact = sysadmin.adm_get_action(dbg, use_action)
                If objact Is Nothing Then
                    Call MsgBox(proc_name & " cannot find OBJ action object " & parm_objname)
                    Exit Function
                End If
            End If
        End If

        ' ActionNo records the action actually parsed, which after a switch differs from
        ' action_no.
        mvarActionNo = use_action

144:
        mvarobj = sysadmin.adm_get_one_parm_obj(curact, "obj")

        'This (curact) might not be the proper action-number depending on the value of parms(obj)
        'eg if the value is usraction,userid=1 then this action-no will be that for the PROP-USER-DISP action etc.
146:
        ' The title comes from objact, so a switched load starts from the object's title rather
        ' than the caller's.
        l_str = sysadmin.adm_get_one_parm_obj(objact, "title")

        'Now substitute any <$$n> parameters typically used for QParm parameters
148:
        For next_parm = 1 To next_query
150:
            ' Example: objparms a,b give next_query 2, and a title List <$$1> in <$$2> becomes
            ' List a in b.
            l_str = Replace(l_str, "<$$" & next_parm & ">", objparms(next_parm))
        Next

152:
        mvartitle = l_str

154:
        ' parms, parmsR and mode come from curact, the action passed in, even after a switch.
        mvarParms = sysadmin.adm_get_one_parm_obj(curact, "parms")
        mvarParmsR = sysadmin.adm_get_one_parm_obj(curact, "parmsR")
156:
        mvarMode = sysadmin.adm_get_one_parm_obj(curact, "mode")
158:
        ' An action with no mode parameter defaults to prop.
        If mvarMode = "" Then
160:
            mvarMode = "prop"
        End If

162:
        ' Each entry is one key=value line. An empty entry ends the loop at once, so any lines
        ' after it are ignored.
        For Each key In objact.ActionParms
166:
            If key = "" Then
                Exit For
            End If

            'Parameters can be defined in the line or outside of it using <$$1> <$$2> etc
168:
            For next_parm = 1 To next_query
170:
                ' Substitution runs before the split at =, so a marker may stand in the name as
                ' well as in the value.
                key = Replace(key, "<$$" & next_parm & ">", objparms(next_parm))
            Next
172:
            ' The name is cut at the first = and upper-cased, so for (n=tab,t=c) the name becomes
            ' (N, and the line goes to the bracketed-parameter branch at the end.
            i = InStr(key, "=")
174:
            If i > 0 Then
176:
                value = Mid(key, i + 1)
178:
                name = AQTUcase(Left(key, i - 1), True)
            End If

180:
            ' Any name starting with Q is a query definition, tested before every other name. The
            ' value is a query name, optionally followed by up to four bracketed arguments and by
            ' concat, concatd, flag and runif clauses.
            If Left(name, 1) = "Q" Then
182:
                Q_sql = New admquery()
186:
                i = findstring(value, 1, outlen, "(", True, "", False, "", True, False)
                Q_sql.adm = Me

188:
                If i > 0 Then
190:
                    ' Example: for QLIST=myq(a,b) concat(c), the query name is myq, value becomes
                    ' a,b) concat(c), tvalue is a,b, and the first two query arguments are a and
                    ' b.
                    l_str = Left(value, i - 1)
192:
                    value = Mid(value, i + 1)
194:
                    j = InStr(1, value, ")", vbBinaryCompare)
196:
                    If j > 0 Then
198:
                        tvalue = Left(value, j - 1)
                    Else
200:
                        tvalue = value
                    End If

202:
                    Call splitup_line_simple(tvalue, ",", 4, words, True, True, True, True, "", False, False, False)
204:
                    For next_parm = 1 To 4
206:
                        Q_sql(next_parm) = words(next_parm)
                    Next
                Else
208:
                    l_str = value
210:
                    value = ""
                End If
212:
                Q_sql.Query = l_str
214:
                If next_parm < 1 Then
216:
                    Call MsgBox("Invalid query specification: " & value)
                End If
218:
                ' The clause searches run on the text after the query's opening bracket. Without a
                ' bracket, value is empty, so clauses are found only when the query has an
                ' argument list.
                i = InStr(1, value, "concat(", vbTextCompare)
220:
                If i > 0 Then
222:
                    j = InStr(i, value, ")", vbBinaryCompare)
224:
                    If j > 0 Then
226:
                        ' Trace for value a,b) concat(c): concat( starts at 6 and the next ) is at
                        ' 14, so Mid(value, 13, 1) gives c.
                        Q_sql.concat = Mid(value, i + 7, (j - i) - 7)
                    End If
                End If
228:
                i = InStr(1, value, "concatd(", vbTextCompare)
230:
                If i > 0 Then
232:
                    j = InStr(i, value, ")", vbBinaryCompare)
234:
                    If j > 0 Then
236:
                        ' Skips the eight characters of concatd(; any <b> in the delimiter is then
                        ' turned into a space.
                        l_str = Mid(value, i + 8, (j - i) - 8)
238:
                        l_str = Replace(l_str, "<b>", " ")
240:
                        Q_sql.concat_delim = l_str
                    End If
                End If
242:
                i = InStr(1, value, "flag(", vbTextCompare)
244:
                If i > 0 Then
246:
                    j = InStr(i, value, ")", vbBinaryCompare)
248:
                    If j > 0 Then
250:
                        l_str = Mid(value, i + 5, (j - i) - 5)
252:
                        Q_sql.query_flag = l_str
                    End If
                End If
254:
                i = InStr(1, value, "runif(", vbTextCompare)
256:
                If i > 0 Then
258:
                    j = findstring(value, i + 6, outlen, ")", True, "", False, "", False, False)
260:
                    If j > 0 Then
262:
                        ' The condition is the text between runif( and the ) found after it.
                        l_str = Mid(value, i + 6, (j - i) - 6)
264:
                        Q_sql.runif = l_str
                    End If
                End If
266:
                ' The key is the next 1-based position as a string, the same numbering the other
                ' collections use.
                mvarqueries.Add(Q_sql, CStr(mvarqueries.Count + 1))

268:
                Q_sql = Nothing
270:
            ElseIf ((name = "CAPTION")) Then
272:
                mvarCaption = value
274:
            ElseIf ((name = "OBJNAME")) Then
276:
                mvarobjname = value
            ElseIf name = "PASSQUERY" Then
                mvarPassQuery = value
278:
            ElseIf ((name = "DESC")) Then
280:
                mvarDesc = value
282:
            ElseIf ((name = "ALTSQL")) Then
284:
                mvarAltSQL = value
286:
            ElseIf ((name = "DELSQL")) Then
288:
                mvarDelSQL = value
290:
            ElseIf ((name = "ADDSQL")) Then
292:
                ' Third and later ADDSQL lines still advance outpos but are not stored.
                outpos += 1
294:
                If outpos <= 2 Then
296:
                    mvarAddSQL(outpos) = value
                End If
298:
            ElseIf ((name = "FILTER")) Then
300:
                ' Only an exact lowercase n turns filtering off; any other value keeps the True
                ' set in Class_Init.
                If value = "n" Then
                    mvarDoFilter = False
                End If
302:
            ElseIf ((name = "SEL")) Then
304:
                ' As with FILTER, only an exact n clears the default True.
                If value = "n" Then
                    mvarDoSelected = False
                End If
306:
            ElseIf ((name = "FAV")) Then
308:
                ' Only an exact y sets the flag; otherwise it keeps the False from Class_Init.
                If value = "y" Then
                    mvarFav_CopyList = True
                End If
310:
            ElseIf ((name = "NOCOMM")) Then
312:
                If value = "y" Then
                    mvarNo_Comments = True
                End If
314:
            ElseIf ((name = "COPYFROM")) Then
316:
                mvarCopyFrom = value
318:
            ElseIf ((name = "MQUERY")) Then
320:
                mvarMsg_Query = value
322:
            ElseIf ((name = "AUTHB")) Then
324:
                mvarAuth_buttons = value
326:
            ElseIf ((name = "AUTHF")) Then
328:
                mvarAuth_Flags = value
330:
            ElseIf ((name = "LISTQ")) Then
332:
                mvarList_Query = value
            ElseIf ((name = "CREPL")) Then
                ' True only for exactly y.
                mvarUseCreateReplace = value = "y"
            ElseIf ((name = "SAVEPARMS")) Then
                mvarSaveParms = value
334:
            ElseIf ((name = "SQL")) Then
338:
                dd_als = New admsql
340:
                ' Bracketed form (sql,ddl,redef): an empty second or third field falls back to the
                ' first, so (select a,,) gives select a for all three. An unbracketed value is
                ' used for all three.
                If Left(value, 1) = "(" Then
342:
                    value = removebrak(value)
344:
                    Call splitup_line_simple(value, ",", 3, words, True, True, False, True, "", True, False, False)
346:
                    dd_als.sql = words(1)
348:
                    If words(2) = "" Then
350:
                        dd_als.sqlddl = dd_als.sql
                    Else
352:
                        dd_als.sqlddl = words(2)
                    End If
354:
                    If words(3) = "" Then
356:
                        dd_als.sqlredef = dd_als.sql
                    Else
358:
                        dd_als.sqlredef = words(3)
                    End If
                Else
360:
                    dd_als.sql = value
362:
                    dd_als.sqlddl = value
364:
                    dd_als.sqlredef = value
                End If
366:
                mvarSQL.Add(dd_als, CStr(mvarSQL.Count + 1))
368:
                dd_als = Nothing
370:
            ElseIf ((name = "AUTH")) Then
372:
                ' Field 1 names the authority object. With get_subobjects set, that object is
                ' loaded as a nested admobj. An undefined name only shows a message and loading
                ' continues, but a failed nested load aborts this one.
                value = removebrak(value)
374:
                Call splitup_line_simple(value, ",", 3, words, True, True, False, True, "", True, False, False)
376:
                mvarAuth = words(1)
378:
                If get_subobjects Then
                    'Load the linked object.
                    'Find the Action-no of this object
380:
                    auth_act_type = sysadmin.adm_get_action_for_obj(db, dbg, words(1))
382:
                    If auth_act_type = 0 Then
384:
                        Call MsgBox("Auth entry " & words(1) & " is not defined")
                    Else
                        mvarAuth_ObjId = New admobj
                        ' The nested call passes get_subobjects False and Parent_Entry False, so
                        ' the authority object loads its own lines but not its own linked objects.
                        If Not mvarAuth_ObjId.get_parms(dbg, db, auth_act_type, False, False, False, True, level + 1, True) Then
                            get_parms = False
                            Exit Function
                        End If
                    End If
                End If
390:
            ElseIf ((name = "AUTHP")) Then
392:
                ' Fields 1 to 4 go straight into Auth_Parms, which stops the placeholder defaults
                ' applied after the loop.
                value = removebrak(value)
394:
                Call splitup_line_simple(value, ",", 4, words, True, True, False, True, "", True, False, False)
396:
                mvarAuth_Parms(1) = words(1)
398:
                mvarAuth_Parms(2) = words(2)
400:
                mvarAuth_Parms(3) = words(3)
402:
                mvarAuth_Parms(4) = words(4)
404:
            ElseIf ((name = "SECTION")) Then
                'This defines a section, all parms following this will belong to this section.
                'The next one defines the end of the section. The details stored are section-name and style
                'Value is # SectioName,Style  or $SectioName,Style
406:
                dd_ac = New admsection
410:
                value = removebrak(value)
412:
                ' Fields are SectionName, then style and showsection, both lower-cased; missing
                ' fields leave the admsection defaults in place.
                words_count = splitup_line_simple(value, ",", 3, words, True, False, False, False, "", False, False, False)
414:
                If words_count > 0 Then dd_ac.SectionName = words(1)
416:
                If words_count > 1 Then dd_ac.style = LCase(words(2))
418:
                If words_count > 2 Then dd_ac.showsection = LCase(words(3))
420:
                mvarsections.Add(dd_ac, CStr(mvarsections.Count + 1))
422:
                dd_ac = Nothing
424:
            ElseIf ((name = "SUBOBJ")) Then
428:
                dd_ads = New admsubobj
430:
                value = removebrak(value)
432:
                ' Field layout: object name, bracketed list of up to four parameters, show flags,
                ' mandatory flag, compare flag and showif condition.
                words_count = splitup_line_simple(value, ",", 6, words, True, True, False, True, "", False, False, False)
434:
                If words_count > 0 Then
                    dd_ads.obj_name = LCase(words(1))
                End If
436:
                obj_name = words(1)
438:
                ' Example: mytab,(x),,n gives parameter x, showparm yyyy because field 3 is empty,
                ' and mand False because field 4 is n.
                value = removebrak(words(2))
440:
                Dim tobjparms(4) As String
                'Temp hack until I extend the fields
442:
                ' Up to four values are copied into the sub-object entry's four parameter slots.
                words_count = splitup_line_simple(value, ",", 4, tobjparms, True, True, False, False, "", False, False, False)
444:
                For next_parm = 1 To 4
446:
                    dd_ads(next_parm) = tobjparms(next_parm)
                Next
448:
                If words(3) = "" Then
                    words(3) = "yyyy"
                End If
450:
                dd_ads.showparm = words(3)
452:
                ' mand is False only for n or N, so an empty field makes the sub-object mandatory.
                dd_ads.mand = StrComp(words(4), "n", vbTextCompare) <> 0
454:
                dd_ads.compare_this = words(5)
456:
                dd_ads.showif = words(6)
458:
                If get_subobjects Then
460:
                    obj_action_number = sysadmin.adm_get_action_for_obj(db, dbg, obj_name)
462:
                    dd_ads.obj_action_number = obj_action_number
464:
                    ' Unlike AUTH, an undefined sub-object name aborts the whole load.
                    If obj_action_number = 0 Then
466:
                        Call MsgBox("Sub-object " & Chr(34) & obj_name & Chr(34) & " is not defined")
                        get_parms = False
                        Exit Function
                    End If
470:
                    dd_ads.subobj = New admobj

472:
                    If Not dd_ads.subobj.get_parms(dbg, db, obj_action_number, False, False, False, True, level + 1, True) Then
                        Call MsgBox("Cannot create sub-object " & obj_action_number)
474:
                        get_parms = False
                        Exit Function
                    End If
                    'end of temp hack;
                    dd_ads.subobj.ParentObj = Me 'Pointer to parent object
                    'At the moment this is defined in the sub object!
                    dd_ads.subobj.compare_this = True
                End If
478:
                ' The entry is stored even when get_subobjects is off; its subobj is then Nothing
                ' and obj_action_number keeps its default.
                mvarSubObjects.Add(dd_ads, CStr(mvarSubObjects.Count + 1))
480:
                dd_ads = Nothing
482:
            ElseIf ((name = "RELOBJ")) Then
484:
                dd_ara = New admrelobj
488:
                value = removebrak(value)
490:
                ' Field layout: object name, list query number with optional bracketed parameters,
                ' bracketed display columns, four digits, then y flags for compare, parent,
                ' duplicate removal and inline generation.
                words_count = splitup_line_simple(value, ",", 10, words, True, True, False, True, "", True, False, False)
492:
                If words_count > 0 Then
                    dd_ara.obj_name = LCase(words(1))
                End If
494:
                ' Example: 3(a,b) gives list query 3 with list parameters a and b; (a,b) with no
                ' number gives query 0; a plain 3 gives query 3 and no list parameters.
                cp = InStr(words(2), "(")
496:
                If cp = 0 Then
498:
                    dd_ara.get_list_queryno = words(2)
                Else
500:
                    If cp > 1 Then
502:
                        dd_ara.get_list_queryno = Left(words(2), cp - 1)
                    Else
504:
                        dd_ara.get_list_queryno = 0
                    End If
506:
                    words(2) = removebrak(Mid(words(2), cp))
508:
                    wordpos = splitup_line_simple(words(2), ",", 4, parmx, True, True, False, False, "", False, False, False)
510:
                    For cp = 1 To 4
512:
                        dd_ara.set_get_list_parm(cp, parmx(cp))
514:
                    Next
                End If
516:
                ' Up to ten display columns. disp_col_num is the count the split returns.
                wordpos = splitup_line_simple(removebrak(words(3)), ",", 10, parmx, True, True, False, False, "", False, False, False)
518:
                For cp = 1 To 10
520:
                    dd_ara.set_disp_col(cp, parmx(cp))
522:
                Next
524:
                dd_ara.disp_col_num = wordpos

526:
                value = removebrak(words(4))
                'Really should parse the line properly but in fact if we find a "," in the numbers we just remove it
528:
                ' Example: (1,3,2,4) becomes 1324, so the four slots get 1, 3, 2 and 4; an empty
                ' field means 1234. Each slot takes Val of one character, so a missing or
                ' non-digit character gives 0.
                value = Replace(value, ",", "")
530:
                If value = "" Then
                    value = "1234"
                End If

532:
                For cp = 1 To 4
534:
                    dd_ara(cp) = Val(Mid(value, cp, 1))
536:
                Next

                ' Each flag is True only for exactly y.
                dd_ara.compare_this = words(5) = "y"
                dd_ara.is_parent = words(6) = "y"
                dd_ara.remove_dups = words(7) = "y"
                dd_ara.gen_inline = words(8) = "y"
540:
                rel_obj_name = words(1)
                ' When get_relobjects is off, the entry is stored with no loaded relobj and
                ' obj_action_number keeps its default.
                If get_relobjects = True Then
544:
                    rel_obj_action_no = sysadmin.adm_get_action_for_obj(db, dbg, rel_obj_name)
546:
                    dd_ara.obj_action_number = rel_obj_action_no
548:
                    If rel_obj_action_no = 0 Then
550:
                        Call MsgBox("Related-object " & Chr(34) & rel_obj_name & Chr(34) & " is not defined")
                        get_parms = False
                        Exit Function
                    End If
                    dd_ara.relobj = New admobj

                    ' The related object is loaded with get_subobjects True, so, unlike a
                    ' sub-object, it may switch through obj and load its own sub-, authority and
                    ' monitor objects.
                    If Not dd_ara.relobj.get_parms(dbg, db, rel_obj_action_no, True, False, False, True, level + 1, dd_ara.is_parent = Nothing) Then
                        Call MsgBox("Cannot create related-object " & rel_obj_action_no)
                        get_parms = False
                        Exit Function
                    End If
                    dd_ara.relobj.ParentObj = Me 'Pointer to parent object
                End If
558:
                mvarRelObjects.Add(dd_ara, CStr(mvarRelObjects.Count + 1))
560:
                dd_ara = Nothing
            ElseIf ((name = "MON")) Then 'defines a monitor object
                dd_amo = New admmonobj
                value = removebrak(value)
                ' Field layout: type, caption, object name, query, bracketed parameters, where,
                ' showif and query prompt. Quote marks are stripped from the text fields.
                Call splitup_line_simple(value, ",", 10, words, True, True, False, True, "", True, False, False)

                dd_amo.montype = words(1)
                dd_amo.Caption = words(2)
                dd_amo.objname = words(3)

                dd_amo.Query = removechar(words(4), """", False)
                dd_amo.Parms = removebrak(words(5))

                dd_amo.Where = removechar(words(6), """", False)
                dd_amo.ShowIf = removechar(words(7), """", False)
                dd_amo.QueryPrompt = removechar(words(8), """", False)
                If get_subobjects And dd_amo.objname <> "" Then
                    obj_action_number = sysadmin.adm_get_action_for_obj(db, dbg, (dd_amo.objname))
                    ' An undefined monitor object is reported but does not stop the load; the
                    ' entry is then dropped below.
                    If obj_action_number = 0 Then
                        Call err_msg_simple("admobj.get_parms", "Monitor-object " & Chr(34) & dd_amo.objname & Chr(34) & " is not defined", "")
                        dd_amo.monobj = Nothing
                    Else
                        dd_amo.monobj = New admobj

                        If Not dd_amo.monobj.get_parms(dbg, db, obj_action_number, False, False, False, True, level + 1, True) Then
                            Call MsgBox("Cannot create monitor-object " & obj_action_number)
                            get_parms = False
                            Exit Function
                        End If
                        dd_amo.monobj.ParentObj = Me 'Pointer to parent object
                    End If
                Else
                    dd_amo.monobj = Nothing
                End If
                ' Only monitors with a loaded object are kept, so nothing is added when
                ' get_subobjects is off or the object name is empty.
                If dd_amo.monobj IsNot Nothing Then
                    mvarMonObjs.Add(dd_amo, CStr(mvarMonObjs.Count + 1))
                End If
                dd_amo = Nothing
562:
            ElseIf Left(name, 1) = "(" Then
564:
                ' Parameter line: the whole key, without its brackets, is a comma list of short
                ' name=value pairs such as n=tab,t=c,m=y. The loop below reads words and
                ' words_count after this call.
                key = removebrak(key)
566:
                Call splitup_line(key, ",", True, True)
568:
                parm_no += 1
570:
                dd_arp = New admparm()
572:
                For next_parm = 1 To words_count
574:
                    Call split_two(words(next_parm), "=", sub_name, sub_value, True)
576:
                    sub_value = Trim(sub_value)

578:
                    ' Unknown short names are ignored. Pairs apply in line order, so a comp placed
                    ' after stype overrides the c that stype sets for s and n.
                    Select Case LCase(sub_name)
                        Case "n"
                            dd_arp.parmname = sub_value
580:
                        Case "id"
                            dd_arp.id = sub_value
582:
                        Case "s"
                            dd_arp.source = sub_value
584:
                        Case "t"
                            dd_arp.ParmType = sub_value
586:
                        Case "v"
                            dd_arp.DataVals = sub_value
588:
                        Case "m"
                            ' m, and ro below, are True only for y in either case.
                            dd_arp.mand = LCase(sub_value) = "y"
590:
                        Case "ro"
                            dd_arp.ReadOnly_Renamed = LCase(sub_value) = "y"
592:
                        Case "f"
                            ' Val gives 0 for text that does not start with a number.
                            dd_arp.SectionNo = Val(sub_value)
594:
                        Case "d"
                            dd_arp.DataType = sub_value
596:
                        Case "desc"
                            dd_arp.Desc = replace_adm_strings_after(sub_value)
598:
                        Case "def"
                            dd_arp.DefaultVal = sub_value
600:
                        Case "form"
                            dd_arp.Format_Parm = sub_value
602:
                        Case "asql"
                            ' <c> stands for a comma, which cannot appear directly because the
                            ' line is split on commas.
                            dd_arp.Alter_SQL = Replace(sub_value, "<c>", ",")
604:
                        Case "show"
                            dd_arp.showparm = sub_value
606:
                        Case "stype"
608:
                            first_char = LCase(sub_value)

610:
                            dd_arp.Special_Type = first_char
612:
                            If first_char = "s" Or first_char = "n" Then
                                dd_arp.Do_Compare = "c"
                            End If
614:
                        Case "showif"
                            dd_arp.showif = sub_value
616:
                        Case "en"
                            dd_arp.Enabled = sub_value
                            mvarHas_Enabler = True 'set the flag that this action has an enabler
618:
                        Case "alten"
                            dd_arp.Alt_Enabled = sub_value
                            mvarHas_Enabler = True
620:
                        Case "comp"
                            dd_arp.Do_Compare = LCase(sub_value)
                        Case "warn"
                            dd_arp.warn = removechar(sub_value, """", False)
                        Case "crit"
                            dd_arp.crit = removechar(sub_value, """", False)
                        Case "save"
                            dd_arp.SaveParm = is_yes(sub_value)
                    End Select
                Next next_parm

622:
                ' The presence of alter SQL alone decides whether the parameter can be altered.
                dd_arp.Can_Alter = Len(dd_arp.Alter_SQL) > 0

624:
                ' A schema or name parameter records its position and object here and is forced
                ' into section 0, whatever its f value. If several lines share a stype, the last
                ' one wins.
                If dd_arp.Special_Type = "s" Then
626:
                    dd_arp.Name_Parm = True 'Identifies this as the schema parm
628:
                    mvarSchema_Parmno = parm_no
                    mvarSchema_Parm = dd_arp
630:
                    dd_arp.SectionNo = 0
632:
                ElseIf dd_arp.Special_Type = "n" Then
634:
                    dd_arp.Name_Parm = True 'Identifies this as the tablename (or linkkey) parm
636:
                    mvarName_Parmno = parm_no
                    mvarName_Parm = dd_arp
638:
                    dd_arp.SectionNo = 0
                Else
640:
                    dd_arp.Name_Parm = False
                End If
                'DatVals defines the poss dat values. If it is a SELECT(SQL) the DATA VALS is of the form;
                '(SELECT SQL,COL1L,COL2L,COL1,CO2)
                'If it is a AQTSelect or AQTArray then tha AQTObject is derived from the DATA VALS.
642:
                ' Example: a DataVals of (Yes:Y:1,No:N:0) gives two values; Yes is shown, Y is
                ' passed and 1 is stored as the db value. For (Yes,No), the pass values copy the
                ' display values and has_dbsvals stays False.
                If Left(dd_arp.DataVals, 1) = "(" Then
644:
                    parm_line = dd_arp.DataVals
                    first_char = removebrak(parm_line)
646:
                    ' At most 50 values are taken.
                    words_count = splitup_line_simple(first_char, ",", 50, words, True, False, False, False, "", False, False, False)
648:
                    dd_arp.num_datavals = words_count

650:
                    dd_arp.has_dbsvals = False

652:
                    For next_parm = 1 To words_count
654:
                        Call split_two(words(next_parm), ":", value, first_char, True)
                        Call dd_arp.set_dataval_array_dispval(next_parm, value)
656:
                        Call split_two(first_char, ":", value, dbval, True)
                        Call dd_arp.set_dataval_array_passval(next_parm, value)
                        dd_arp(next_parm) = dbval

658:
                        If dd_arp.get_dataval_array_passval(next_parm) = "" Then
                            dd_arp.set_dataval_array_passval(next_parm, dd_arp.get_dataval_array_dispval(next_parm))
                        End If

660:
                        If dd_arp(next_parm) <> "" Then
                            dd_arp.has_dbsvals = True
                        End If
                        'DB DATA VALS handle a SELECT sql statement that returns 2 columns. The first would be the lookup value
                        'that is passed back to the processing program to use in SQL where clauses etc. The second value is the display
                        'value that is shwon in the list data-value dropdown.
                    Next

                End If

                'old legacy code
662:
                ' A parameter without an id uses its name as the id.
                If dd_arp.id = "" Then
                    dd_arp.id = dd_arp.parmname
                End If
664:
                ' Checks for <id in the caption known so far, so only a CAPTION line placed before
                ' this parameter line counts; the default caption set after the loop never does.
                dd_arp.in_caption = InStr(1, mvarCaption, "<" & dd_arp.id, vbTextCompare) > 0
666:
                ' Orig_Type keeps the type as loaded, apart from any later change to ParmType.
                dd_arp.Orig_Type = dd_arp.ParmType

668:
                mvarParameters.Add(dd_arp, CStr(mvarParameters.Count + 1))

670:
                dd_arp = Nothing
            End If
        Next key

682:
        ' Default caption: the object name followed by the <fullname> placeholder, used only when
        ' an objname was given and no CAPTION line was.
        If mvarobjname <> "" Then
684:
            If mvarCaption = "" Then
                mvarCaption = mvarobjname & " <fullname>"
            End If
        End If

686:
        ' Title order: the object action's title with <$$n> replaced, else objname, else curact's
        ' title. The result goes through docase, and a passquery title from the calling action
        ' then replaces it without docase.
        If mvartitle = "" Then
688:
            mvartitle = mvarobjname
        End If

690:
        If mvartitle = "" Then
692:
            mvartitle = curact.title
        End If
694:
        mvartitle = docase(mvartitle, 3, False)
        If new_title <> "" Then
            mvartitle = new_title
        End If

        'If we have an Auth then set AuthParms(1-3) to <Schema>,<Name>,<fullname>
        'iff these have not already been set.
696:
        ' Placeholders are set only when AUTHP has not already filled slot 1.
        If mvarAuth <> "" And mvarAuth_Parms(1) = "" Then
698:
            mvarAuth_Parms(1) = "<schema>"
700:
            mvarAuth_Parms(2) = "<name>"
702:
            mvarAuth_Parms(3) = "<fullname>"
        End If

704:
        ' Adds one empty section when none was defined, so sections is never empty after a
        ' successful load.
        If mvarsections.Count = 0 Then
706:
            dd_ac = New admsection
708:
            mvarsections.Add(dd_ac, CStr(mvarsections.Count + 1))
710:
            dd_ac = Nothing
        End If

714:
        ' Trace for the outermost call only: lists each sub- and related object name, with the
        ' loaded object's objname where one exists.
        If dbug And Parent_Entry = True Then
716:
            Temp = "action=" & action_no & " title=" & curact.title
718:
            For Each csub In mvarSubObjects
720:
                Temp &= "; obj=" & csub.obj_name
721:
                If csub.subobj IsNot Nothing Then
                    Temp &= " name=" & csub.subobj.objname
                End If
            Next
722:
            For Each dd_arow In mvarRelObjects
724:
                Temp &= "; obj=" & dd_arow.obj_name
725:
                If dd_arow.relobj IsNot Nothing Then
                    Temp &= " name=" & dd_arow.relobj.objname
                End If
            Next
726:
            Call mod_trace(proc_name, Temp, "", "", "", "", "", "", "")
728:
            next_parm = next_parm
        End If

        get_parms = True
        Exit Function
L1:
        Call err_msg_simple(proc_name & " at line " & Erl(), Err.Description, Str(action_no))
        Exit Function
        Resume Next
    End Function
    ''' <summary>
    ''' The parameter whose stype was s, or Nothing; Set_Schema_Name writes its Value.
    ''' </summary>
    Public ReadOnly Property Schema_Parm() As admparm
        Get
            Schema_Parm = mvarSchema_Parm
        End Get
    End Property

    ''' <summary>
    ''' The parameter whose stype was n, or Nothing; Set_Schema_Name writes its Value.
    ''' </summary>
    Public ReadOnly Property Name_Parm() As admparm
        Get
            Name_Parm = mvarName_Parm
        End Get
    End Property

    Public Property ParmsR() As String
        Set(ByVal Value As String)
            mvarParmsR = Value
        End Set
        Get
            ParmsR = mvarParmsR
        End Get
    End Property

    ''' <summary>
    ''' Passing Nothing for Schema or TName leaves that part unchanged, and the matching schema or
    ''' name parameter, if one was loaded, gets the same value. fullname is rebuilt from both parts,
    ''' each formatted for db, whenever both are non-Nothing. Class_Init sets both to empty strings,
    ''' so that holds from the start. Any exception is discarded.
    ''' </summary>
    Public Sub Set_Schema_Name(ByVal db As AQTDatabase, ByVal Schema As String, ByVal TName As String)
        Try

            If Schema IsNot Nothing Then
                mvarSchema = Schema
                If mvarSchema_Parm IsNot Nothing Then
                    mvarSchema_Parm.Value = Schema
                End If
            End If

            If TName IsNot Nothing Then
                mvarTname = TName
                If mvarName_Parm IsNot Nothing Then
                    mvarName_Parm.Value = TName
                End If
            End If

            If Not mvarSchema Is Nothing And Not mvarTname Is Nothing Then
                mvarFullName = get_tabname(db, format_col_name(db, mvarSchema, True, False), format_col_name(db, mvarTname, True, False), False, "", False, False, "")
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs from New and sets the state get_parms relies on: empty strings, zero positions, EdIndex
    ''' -1, and DoFilter and DoSelected True so that FILTER=n and SEL=n can switch them off. It also
    ''' creates the empty collections the parser adds to.
    ''' </summary>
    Private Sub Class_Init()
        mvarSchema_Parmno = 0
        mvarName_Parmno = 0
        mvarDesc = ""
        mvarMode = ""
        mvarCaption = ""
        mvarobjname = ""
        mvarCopyFrom = ""
        mvarFullName = ""
        mvarTname = ""
        mvarSchema = ""
        mvarAltSQL = ""
        mvarDelSQL = ""
        mvarAddSQL(1) = ""
        mvarAddSQL(2) = ""
        mvarEdIndex = -1
        mvarHas_Enabler = 0
        mvarAuth_buttons = ""
        mvarAuth = ""
        mvarDoFilter = True
        mvarDoSelected = True
        mvarMsg_Query = ""
        mvarAuth_buttons = ""
        mvarAuth_Flags = ""
        mvarcompare_this = False
        mvarList_Query = ""
        mvarFav_CopyList = False
        mvarNo_Comments = False
        Dim x As Int16
        For x = 1 To 4
            mvarObjParms(x) = ""
            mvarAuth_Parms(x) = ""
        Next x
        mvarAuth_ObjId = Nothing
        mvarParentObj = Nothing
        mvarqueries = New Microsoft.VisualBasic.Collection()
        mvarsections = New Microsoft.VisualBasic.Collection()
        mvarSQL = New Microsoft.VisualBasic.Collection()
        mvarSubObjects = New Microsoft.VisualBasic.Collection()
        mvarRelObjects = New Microsoft.VisualBasic.Collection()
        mvarParameters = New Microsoft.VisualBasic.Collection()
        mvarMonObjs = New Microsoft.VisualBasic.Collection()
        mvaradmmonobj = New admmonobj()
        mvarPassQuery = ""
        mvarUseCreateReplace = False
        mvarSchema_Parm = Nothing
        mvarName_Parm = Nothing
        mvarParmsR = ""
        mvarSaveParms = ""
    End Sub

    ''' <summary>
    ''' Positional lookup, so parmno 1 returns the first parameter line loaded. Used with
    ''' Schema_Parmno or Name_Parmno, it returns the special parameters; out-of-range numbers,
    ''' including 0 when none was found, give Nothing.
    ''' </summary>
    Public Function GetParm(ByVal parmno As Int16) As admparm
        If ParmOK(parmno) Then
            GetParm = Me.Parameters(parmno)
        Else
            GetParm = Nothing
        End If
    End Function

    ''' <summary>
    ''' One name=value line per parameter in load order, each ending in CrLf; the result is empty
    ''' when there are no parameters.
    ''' </summary>
    Public Function DisplayParms() As String
        Dim parm As admparm
        Dim ls As String

        ls = ""
        For Each parm In mvarParameters
            ls = ls & parm.parmname & "=" & parm.Value & vbCrLf
        Next
        Return ls
    End Function

    Public Property SaveParms() As String
        Get
            Return mvarSaveParms
        End Get
        Set(ByVal value As String)
            mvarSaveParms = value
        End Set
    End Property

    ''' <summary>
    ''' Assigns by position from index 1 of parms: the k-th parameter gets parms(k), and parms(0) is
    ''' never used. Example: an array of length 3 sets the first two parameters and leaves the rest
    ''' unchanged. Passing Nothing leaves every value as it was.
    ''' </summary>
    Public Sub SetParmValues(ByVal parms() As String)
        Dim parm As admparm
        Dim i As Int16

        i = 0
        If parms Is Nothing Then
            Exit Sub
        End If
        For Each parm In mvarParameters
            i = i + 1
            If i < parms.Length Then
                parm.Value = parms(i)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Reads the title of the action stored in ActionNo. After a switched load, that is the
    ''' object's action rather than the one passed to get_parms. Returns an empty string when
    ''' ActionNo is not positive.
    ''' </summary>
    Friend Function GetActTitle(ByVal db As AQTDatabase) As String
        Dim objact As admactionobj
        Dim i As Integer

        If ActionNo > 0 And i <= db.db_group.actions.admactions.Count Then
            objact = db.db_group.actions.admactions(ActionNo)
            GetActTitle = objact.title
        Else
            GetActTitle = ""
        End If
    End Function

    ''' <summary>
    ''' Class_Init must run before get_parms, which adds to the collections created there.
    ''' </summary>
    Public Sub New()
        Class_Init()
    End Sub

End Class
