' Fills a typed ciclos_escolares table with the distinct school cycle and period pairs found in
' AlumnosInscripciones for one student key, newest first. The adapter, the connection and the
' one-element command array are each created lazily on first access through their properties.
' InitCommandCollection reaches the connection through Connection, so the connection string from
' settings is loaded then if it was not loaded before. Fill and GetData both point the adapter's
' SelectCommand at that single query and set its only parameter. Fill loads a caller's table and
' returns the row count, while GetData returns a new table.
Option Strict Off
Option Explicit On

Namespace ciclos_escolares_DataSetTableAdapters
    
    <System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.ComponentModel.ToolboxItem(true),  _
     System.ComponentModel.DataObjectAttribute(true),  _
     System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterDesigner, Microsoft.VSDesigner"& _ 
        ", Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a"),  _
     System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter")>  _
    Public Class ciclos_escolaresTableAdapter
        Inherits System.ComponentModel.Component
        
        ''' <summary>
        ''' Created by InitAdapter on first use of the Adapter property. It carries only the table
        ''' mapping, and its SelectCommand is assigned on each Fill or GetData call.
        ''' </summary>
        Private WithEvents _adapter As System.Data.SqlClient.SqlDataAdapter
        
        Private _connection As System.Data.SqlClient.SqlConnection
        
        Private _commandCollection() As System.Data.SqlClient.SqlCommand
        
        ''' <summary>
        ''' When True, Fill empties the target table before loading, so rows are replaced instead of
        ''' appended. The constructor sets it True.
        ''' </summary>
        Private _clearBeforeFill As Boolean
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.ClearBeforeFill = true
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private ReadOnly Property Adapter() As System.Data.SqlClient.SqlDataAdapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter
                End If
                Return Me._adapter
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Property Connection() As System.Data.SqlClient.SqlConnection
            Get
                If (Me._connection Is Nothing) Then
                    Me.InitConnection
                End If
                Return Me._connection
            End Get
            Set
                Me._connection = value
                ' Reading Adapter here may create it, so the setter works even before any query
                ' has run. The new connection is copied to each insert, delete and update command
                ' that exists and to every command in CommandCollection, keeping all commands on
                ' one connection.
                If (Not (Me.Adapter.InsertCommand) Is Nothing) Then
                    Me.Adapter.InsertCommand.Connection = value
                End If
                If (Not (Me.Adapter.DeleteCommand) Is Nothing) Then
                    Me.Adapter.DeleteCommand.Connection = value
                End If
                If (Not (Me.Adapter.UpdateCommand) Is Nothing) Then
                    Me.Adapter.UpdateCommand.Connection = value
                End If
                Dim i As Integer = 0
                Do While (i < Me.CommandCollection.Length)
                    If (Not (Me.CommandCollection(i)) Is Nothing) Then
                        CType(Me.CommandCollection(i),System.Data.SqlClient.SqlCommand).Connection = value
                    End If
                    i = (i + 1)
                Loop
            End Set
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected ReadOnly Property CommandCollection() As System.Data.SqlClient.SqlCommand()
            Get
                If (Me._commandCollection Is Nothing) Then
                    Me.InitCommandCollection
                End If
                Return Me._commandCollection
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set
                Me._clearBeforeFill = value
            End Set
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitAdapter()
            Me._adapter = New System.Data.SqlClient.SqlDataAdapter()
            ' Maps the provider's default result table name "Table" to the ciclos_escolares
            ' DataTable, with each of the three columns keeping its own name.
            Dim tableMapping As System.Data.Common.DataTableMapping = New System.Data.Common.DataTableMapping()
            tableMapping.SourceTable = "Table"
            tableMapping.DataSetTable = "ciclos_escolares"
            tableMapping.ColumnMappings.Add("clave_ciclo_escolar", "clave_ciclo_escolar")
            tableMapping.ColumnMappings.Add("periodo", "periodo")
            tableMapping.ColumnMappings.Add("str_ciclo_periodo", "str_ciclo_periodo")
            Me._adapter.TableMappings.Add(tableMapping)
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitConnection()
            Me._connection = New System.Data.SqlClient.SqlConnection()
            ' The connection is only configured here, not opened. The data adapter opens it and
            ' closes it again during Fill when it finds it closed.
            Me._connection.ConnectionString = My.MySettings.Default.meztliescolar_Connection
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitCommandCollection()
            ' An array with upper bound 0, so it holds exactly one command. Index 0 is the only
            ' query that Fill and GetData use.
            Me._commandCollection = New System.Data.SqlClient.SqlCommand(0) {}
            Me._commandCollection(0) = New System.Data.SqlClient.SqlCommand()
            Me._commandCollection(0).Connection = Me.Connection
            ' DISTINCT gives one row per cycle and period pair, however many inscription rows
            ' match. str_ciclo_periodo joins the two values with two spaces, so cycle key A and
            ' period B become "A  B" for display. Rows are sorted by cycle descending, then by
            ' period descending within a cycle.
            Me._commandCollection(0).CommandText = "SELECT DISTINCT clave_ciclo_escolar + '  ' + periodo AS str_ciclo_periodo, clave"& _ 
                "_ciclo_escolar, periodo"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"FROM         AlumnosInscripciones"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"WHERE     (clave_unica = "& _ 
                "@clave_unica)"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ORDER BY clave_ciclo_escolar DESC, periodo DESC"
            Me._commandCollection(0).CommandType = System.Data.CommandType.Text
            ' The @clave_unica parameter is Decimal with precision 7 and scale 0, so it takes
            ' whole numbers of up to seven digits. Its value is set on each Fill or GetData call.
            Me._commandCollection(0).Parameters.Add(New System.Data.SqlClient.SqlParameter("@clave_unica", System.Data.SqlDbType.Decimal, 5, System.Data.ParameterDirection.Input, 7, 0, "clave_unica", System.Data.DataRowVersion.Current, false, Nothing, "", "", ""))
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.Fill, true)>  _
        Public Overloads Overridable Function Fill(ByVal dataTable As ciclos_escolares_DataSet.ciclos_escolaresDataTable, ByVal clave_unica As Decimal) As Integer
            ' The shared SelectCommand is re-pointed and its parameter overwritten on each call,
            ' so the adapter keeps the last call's key afterwards.
            Me.Adapter.SelectCommand = Me.CommandCollection(0)
            Me.Adapter.SelectCommand.Parameters(0).Value = CType(clave_unica,Decimal)
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            ' The adapter returns the number of rows it added to dataTable. With ClearBeforeFill
            ' off, earlier rows stay and only the new ones are counted.
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapter"),  _
         System.ComponentModel.DataObjectMethodAttribute(System.ComponentModel.DataObjectMethodType.[Select], true)>  _
        Public Overloads Overridable Function GetData(ByVal clave_unica As Decimal) As ciclos_escolares_DataSet.ciclos_escolaresDataTable
            Me.Adapter.SelectCommand = Me.CommandCollection(0)
            Me.Adapter.SelectCommand.Parameters(0).Value = CType(clave_unica,Decimal)
            ' Unlike Fill, GetData does not consult ClearBeforeFill, because it loads into a newly
            ' created table, returns that table and discards the row count.
            Dim dataTable As ciclos_escolares_DataSet.ciclos_escolaresDataTable = New ciclos_escolares_DataSet.ciclos_escolaresDataTable()
            Me.Adapter.Fill(dataTable)
            Return dataTable
        End Function
    End Class
    
End Namespace
