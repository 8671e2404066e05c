' Builds the default configuration for an ODBC connection and runs table-content and row-count
' queries into an Xceed grid. load_system_odbc refills the shared default_ini collection with
' semicolon-delimited entries: menus, catalog queries, per-type functions and constants, object
' types and search templates. The entries vary with db.aqt_type and with the catalog calls the
' driver reports it supports. get_tab_cont_xg and get_table_count each obtain SQL text, set the
' grid font from opt, and pass the statement to do_sql_new. Any message do_sql_new returns goes to
' the status label. load_system_init_unused registers character search templates on a database
' group.
Option Explicit On
Imports Syncfusion.Windows.Forms.Edit
Imports Xceed.Grid
Imports Xceed.Grid.Utils
Imports System.Data.Odbc
Imports System.Windows.Forms
Imports aqtdbinterface
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports AxWSCRIPTLib
Imports System.management
Imports system.data.oledb
Imports Xceed.Grid.Reporting
Imports AQT.DAO
Imports System.Runtime.Remoting

Partial Module Module1


    ''' <summary>
    ''' default_ini is replaced by a new Collection on every call, so entries from an earlier
    ''' connection are dropped. Each menu header entry is followed directly by its own item entries,
    ''' so the order of the Add calls keeps them grouped.
    ''' </summary>
    Sub load_system_odbc(ByRef db As AQTDatabase)
        Dim coldef, cont As String
        On Error GoTo err_label
        mod_trace("load_system_odbc", get_dbname(db), "", "", "", "", "", "", "")
        default_ini = New Collection
        default_ini.Add("menu1;Show")

        ' The number after each item name matches the leading number of a query entry added after
        ' "queries;". For example, "Tables only;11;" pairs with "11;S;Tables;TABLE;...". Type "L"
        ' instead gets items for ranges and worksheets, and its "All objects" item uses query 6.
        If db.aqt_type <> "L" Then
            default_ini.Add("Tables and Views;1;1;Z;")
            default_ini.Add("System Tables;6;2;T;")
            default_ini.Add("menu2;1;Table List;")
            default_ini.Add("Tables and Views;1;")
            default_ini.Add("Tables only;11;")
            default_ini.Add("Views only;12;")
        Else
            default_ini.Add("All objects;6;1;Z;")
            default_ini.Add("menu2;1;Table List;")
            default_ini.Add("Ranges and Worksheets;6;")
            default_ini.Add("Ranges only;1;")
        End If
        default_ini.Add("menu2;2;System Table List;")
        default_ini.Add("Table Names;6;")
        default_ini.Add("menu3;1;Table Info;T;")
        default_ini.Add("Columns;3;")
        default_ini.Add("Contents (first 30 rows);5;")
        default_ini.Add("Primary Key;7;")
        ' When statistics are unsupported, an empty string is added, so the collection still gets
        ' one entry at this position.
        If db.supports_SQLStatistics Then
            default_ini.Add("&Indexes;10;1;")
        Else
            default_ini.Add("")
        End If
        ' Only these menu items depend on driver support. Queries 4, 8, 9 and 10 further down are
        ' added whatever the driver reports.
        If db.supports_SQLTablePrivileges Then default_ini.Add("Access List;4;")
        If db.supports_SQLForeignKeys Then
            default_ini.Add("Referenced Tables (foreign keys);8;1;")
            default_ini.Add("Dependent Tables;9;1;")
        End If
        default_ini.Add("menu3;2;View Info;V;")
        default_ini.Add("Columns;3;")
        default_ini.Add("Contents (first 30 rows);5;")
        ' The view-definition items here and queries 14 to 16 at the later aqt_type "A" test are
        ' added under the same condition, so each item has its query.
        If db.aqt_type = "A" Then
            default_ini.Add("-;1;")
            default_ini.Add("View Definition;14;")
            default_ini.Add("View Definition (formatted);16;")
            default_ini.Add("View as Query;15;")
        End If

        default_ini.Add("menu3;3;Synonym Info;S;")
        default_ini.Add("Columns;3;")
        default_ini.Add("Contents (first 30 rows);5;")
        default_ini.Add("queries;")  'db stuff
        default_ini.Add("1;S;Tables and Views;TABLE,VIEW,ALIAS,SYNONYM;Name;10;Type;10;Desc;10;")
        default_ini.Add("2;S;Tables and Views;T;Name;10;Type;10;Desc;10;")
        default_ini.Add("3;C;Column List for;C;Name;10;Type;10;Length;10;Scale;10;Nulls;10;Desc;10;Default;10;")
        default_ini.Add("4;A;Access List for;A;Grantor;10;Grantee;10;Privilege;10;Grantable;10;")
        default_ini.Add("5;D;First 30 rows of;d;Column1;10;")
        default_ini.Add("6;S;System tables;SYSTEM TABLE;Name;10;Type;10;Desc;10;")
        default_ini.Add("7;P;Primary Key for;i;Column;10;")
        ' The only difference between the branches is the number after the first schema column: 10
        ' when dbms_owner is set, 1 when it is empty. Queries 11 and 12 use the same 1 after
        ' "Type".
        If db.dbms_owner <> "" Then
            default_ini.Add("10;I;Indexes on;o;Index Schema;10;Index Name;10;Unique?;10;Columns;10;")
            default_ini.Add("8;R;Referenced Tables for;o;Schema;10;Table;10;Cols(PK);10;FK in Dep Tab;10;")
            default_ini.Add("9;F;Dependent tables;o;Schema;10;Table;10;Cols(FK);10;PK in Ref Tab;10;")
        Else
            default_ini.Add("10;I;Indexes on;o;Index Schema;1;Index Name;10;Unique?;10;Columns;10;")
            default_ini.Add("8;R;Referenced Tables for;o;Schema;1;Table;10;Cols(PK);10;FK in Dep Tab;10;")
            default_ini.Add("9;F;Dependent tables;o;Schema;1;Table;10;Cols(FK);10;PK in Ref Tab;10;")
        End If
        default_ini.Add("11;S;Tables;TABLE;Name;10;Type;1;Desc;10;")
        default_ini.Add("12;S;Views;VIEW;Name;10;Type;1;Desc;10;")
        If db.aqt_type = "A" Then
            default_ini.Add("14;X;View definition;VIEW;Text;10;")
            default_ini.Add("15;Q;View definition;VIEW;Text;10;")
            default_ini.Add("16;V;View definition;VIEW;View Column;10;Column Definition;10;")
        End If


        ' Each func entry names a column type and then gives pairs of an expression, with ":"
        ' where the column goes, and a result type. The result type is empty for several
        ' expressions, e.g. "lcase(:);;".
        default_ini.Add("func;CHAR;mid(:,1,5);;lcase(:);;ucase(:);;rcase(:);;left(:,5);;right(:,5);;instr(:,'x');INTEGER;trim(:);;len(:);INTEGER;")
        default_ini.Add("func;TEXT;mid(:,1,5);;lcase(:);;ucase(:);;rcase(:);;left(:,5);;right(:,5);;instr(:,'x');INTEGER;trim(:);;len(:);INTEGER;")
        default_ini.Add("func;DATE;dateadd('d',:,1);;datediff('d',:,now);;year(:);INTEGER;month(:);INTEGER;day(:);INTEGER;weekday(:);INTEGER;hour(:);INTEGER;minute(:);INTEGER;second(:);INTEGER;format(:,'yyyy-mm-dd');CHAR;")
        default_ini.Add("func;LONG;abs(:);;sgn(:);;str(:);char;")
        default_ini.Add("func;COUNTER;abs(:);;sgn(:);;str(:);char;")
        default_ini.Add("func;CURRENCY;abs(:);;sgn(:);;round(:,2);;")
        default_ini.Add("func;DOUBLE;abs(:);;sgn(:);;")
        default_ini.Add("func;INTEGER;abs(:);;sgn(:);;str(:);char;")
        default_ini.Add("func;SHORT;abs(:);;sgn(:);;str(:);char;")
        default_ini.Add("func;BIT;str(:);char;iif(:,'True','False');char;")

        ' const entries list ready-made literal expressions offered for the named type.
        default_ini.Add("const;CHAR;'value';chr(10);")
        default_ini.Add("const;TEXT;'value';chr(10);")
        default_ini.Add("const;DATE;date();now();dateserial(2001,1,23);")
        default_ini.Add("const;BIT;True;False;")
        ' For type "L", objval maps W to V and R to T. Other types also map SYS to T and carry a
        ' Synonym object.
        If db.aqt_type = "L" Then
            default_ini.Add("obj;Table;T;1;")
            default_ini.Add("obj;View;V;2;")
            default_ini.Add("objval;1;2;W=V;R=T;")
        Else
            default_ini.Add("obj;Table;T;1;")
            default_ini.Add("obj;View;V;2;")
            default_ini.Add("obj;Synonym;S;3;")
            default_ini.Add("objval;1;2;T=T;V=V;SYS=T;S=S;")
        End If

        'assumption is all characters can be changed to upper case and the functions will work
        If db.aqt_type = "A" Then
            default_ini.Add("keywords;DATE,DATABASE;")
        End If
        ' For type "A", the disconnect entry lists comma-separated error message texts.
        If db.aqt_type = "A" Then default_ini.Add("disconnect;Invalid database object reference,Disk or network error;")
        ' coldef is the shared prefix of every datafind entry below. It holds the type name
        ' "numeric" and its wildcard type patterns. The finished "equals" entry reads
        ' "datafind;numeric;*int,*dec*,*num,*doub,counter;equals;y;y;<colname> = <value>;".
        coldef = "datafind;numeric;*int,*dec*,*num,*doub,counter;"
        If (db.aqt_type = "A") Then
            ' For type "A", iif turns a null column into '' before like is applied. With <value>
            ' as abc, "contains" reads "iif(<colname> is null,'',<colname>) like '%abc%'".
            cont = "iif(<colname> is null,'',<colname>) like "
            default_ini.Add(coldef & "contains;y;y;" & cont & "'%<value>%';")
            default_ini.Add(coldef & "starts with;y;y;" & cont & "'<value>%';")
            default_ini.Add(coldef & "ends with;y;y;" & cont & "'%<value>';")
        End If
        default_ini.Add(coldef & "equals;y;y;<colname> = <value>;")
        default_ini.Add(coldef & "greater than;y;y;<colname> > <value>;")
        default_ini.Add(coldef & "less than;y;y;<colname> < <value>;")
        Exit Sub
' Entries added before the failing line stay in default_ini. The message includes Err.Number and
' Err.Description.
err_label:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        err_msg("Error while loading system info in file Code=" & Str(Err.Number) & " Desc=" & Err.Description)
    End Sub

    ''' <summary>
    ''' Sets DLIM from regtype, clears query_sql, procname and procnamefull, then adds four
    ''' "character" search templates to dbg.datafind_types. [ctype] is added itself, and each later
    ''' template starts from [ctype].Clone and replaces only searchtype and searchstring.
    ''' </summary>
    Sub load_system_init_unused(ByRef dbg As AQTDBGroup)
        Dim [type] As AQTDBGroup.datafind_column_type
        Dim [ctype] As AQTDBGroup.datafind_column_type
        Dim ctypestring, colname As String

        On Error GoTo err_label
        [ctype] = New AQTDBGroup.datafind_column_type
        [type] = New AQTDBGroup.datafind_column_type
        ' regtype "R" or "X" gives DLIM 500000. Any other value, including an empty one, gives
        ' 1000.
        If regtype = "R" Or regtype = "X" Then   'registered version
            DLIM = 500000
        Else                     'limited version
            DLIM = 1000
        End If
        query_sql = ""


        procname = ""
        procnamefull = ""

        colname = "character"   'display / menu name for this datatype
        ctypestring = "*char"

        'ordinary insensitive search
        [ctype].displayname = colname
        [ctype].coltypes.Add(ctypestring)
        [ctype].searchtype = "Contains"
        [ctype].CanDoCaseIndependentSearch = True
        [ctype].searchstring = "<colname> like '%<value>%'"
        dbg.datafind_types.Add([ctype])
        [type] = [ctype].Clone
        'equals
        [type].searchtype = "Equals"
        [type].searchstring = "<colname> = '<value>'"
        dbg.datafind_types.Add([type])
        [type] = [ctype].Clone
        'starts with
        [type].searchtype = "Starts with"
        [type].searchstring = "<colname> like '<value>%'"
        dbg.datafind_types.Add([type])
        [type] = [ctype].Clone
        'ends with
        [type].searchtype = "Ends with"
        [type].searchstring = "<colname> like '%<value>'"
        dbg.datafind_types.Add([type])

        Exit Sub
err_label:
        ' Resume Next continues with the line after the one that failed. A failed Add therefore
        ' skips that template, and the rest are still tried.
        Resume Next
    End Sub

    ''' <summary>
    ''' Returns a title for the query and fills result by reference. When name2 is empty, nothing
    ''' runs and the title is "". An empty tabname is resolved with get_tabname before get_tabsql
    ''' builds the statement.
    ''' </summary>
    Function get_tab_cont_xg(ByRef xg As Xceed.Grid.GridControl, ByRef db As AQTDatabase, ByRef showmode As String, ByRef colgroup As Short, ByVal tabname As String, ByRef name1 As String, ByRef name2 As String, ByRef dbname As String, ByRef result As String, ByRef numrows As Integer, ByVal button_id As String, ByRef stat As ToolStripStatusLabel, ByRef ca As Button, ByRef name1_id As String, ByRef name2_id As String, Optional ByVal abortbutton As ToolStripButton = Nothing, Optional ByVal pausebutton As ToolStripButton = Nothing, Optional ByVal tabtype As String = "") As String
        Dim sql_count As Integer
        On Error GoTo err_label
        Dim allrows As Boolean
        Dim sql_flag As Boolean = False
        result = ""
        Dim req As AQTQueryReq
        Dim tabsql As String = ""
        allrows = False
        req = New AQTQueryReq
        req.button_id = button_id
        get_tab_cont_xg = ""
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If dbug Then mod_trace("get_tab_cont", name1, name2, dbname, showmode, "", "", "", "")
        If Len(name2) <> 0 Then
            ' Clears the shared abort flag before the new query starts.
            abort = False
            result = ""
            If tabname = "" Then
                tabname = get_tabname(db, name1, name2, True, "", False, False, "")
            End If
            tabsql = get_tabsql(db, tabname, name1, name2, dbname, name1_id, name2_id, stat, ca, abortbutton, tabtype)
            ' Only numrows exactly 30 is treated as a sample: title "Sample contents of", allrows
            ' False. Any other value gives "Contents of" and allrows True. For example, 100 gives
            ' allrows True.
            If numrows = 30 Then
                get_tab_cont_xg = "Sample contents of " & tabname
                allrows = False
            Else
                get_tab_cont_xg = "Contents of " & tabname
                allrows = True
            End If
            If xg IsNot Nothing Then
                ModGrid.set_font_xg(xg, opt.dbadata_fontname.value, opt.dbadata_fontsize.value, False, True, opt.dbadata_fontscript.value)
            End If
            ' do_sql_new receives numrows, the showmode passed in, and req carrying button_id. It
            ' returns any message through result and a count through sql_count.
            do_sql_new(db, tabsql, numrows, opt.maxcol(db), xg, showmode, sql_flag, result, sql_count, False, stat, ca, Nothing, False, False, False, False, True, Nothing, Nothing, False, False, 1, False, 1, False, False, False, False, allrows, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, abortbutton, pausebutton, req, "")
            ' A non-empty result replaces the title as the return value and is also shown in stat.
            If result <> "" Then
                get_tab_cont_xg = result
                stat.Text = result
            End If
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Function
err_label:
        err_msg_simple("get_tab_cont", Err.Description, "")
    End Function

    ''' <summary>
    ''' Runs a row count for tabname through the same do_sql_new path with a row limit of 10 and
    ''' showmode "Y". req is passed without a button_id.
    ''' </summary>
    Sub get_table_count(ByRef xg As Xceed.Grid.GridControl, ByRef db As AQTDatabase, ByVal tabname As String, ByRef dbname As String, ByRef result As String, ByRef stat As ToolStripStatusLabel, ByRef ca As Button, Optional ByVal abortbutton As ToolStripButton = Nothing, Optional ByVal pausebutton As ToolStripButton = Nothing)
        Dim sql_count As Integer
        On Error GoTo err_label
        Dim allrows As Boolean
        Dim sql_flag As Boolean = False
        result = ""
        Dim req As AQTQueryReq
        Dim countsql As String = ""
        allrows = False
        req = New AQTQueryReq
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If dbug Then mod_trace("get_table_count", tabname, dbname, "", "", "", "", "", "")
        abort = False
        result = ""
        ' tabname is placed into the SQL as given, with no quoting. For ORDERS, the text is:
        ' Select count(*) as "#Rows" from ORDERS.
        countsql = "Select count(*) as ""#Rows"" from " & tabname
        allrows = False
        If xg IsNot Nothing Then
            ModGrid.set_font_xg(xg, opt.dbadata_fontname.value, opt.dbadata_fontsize.value, False, True, opt.dbadata_fontscript.value)
        End If
        do_sql_new(db, countsql, 10, opt.maxcol(db), xg, "Y", sql_flag, result, sql_count, False, stat, ca, Nothing, False, False, False, False, True, Nothing, Nothing, False, False, 1, False, 1, False, False, False, False, allrows, False, False, False, Nothing, False, False, Nothing, "", Nothing, Nothing, abortbutton, pausebutton, req, "")
        ' Any message from do_sql_new is written to the status label. The count itself goes to the
        ' grid, not to result.
        If result <> "" Then
            stat.Text = result
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
err_label:
        err_msg_simple("get_table_count", Err.Description, "")
    End Sub

End Module
