Option Strict Off
Option Explicit On

''' <summary>
''' Typed DataSet for the term list: one table, ciclos_escolares, with the columns that
''' ciclos_escolaresTableAdapter maps and the combo of Form_horarios binds.
''' </summary>
<System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.ComponentModel.ToolboxItem(true)>  _
Partial Public Class ciclos_escolares_DataSet
    Inherits System.Data.DataSet
    
    Private tableciclos_escolares As ciclos_escolaresDataTable
    
    Public Sub New()
        MyBase.New
        Me.DataSetName = "ciclos_escolares_DataSet"
        Me.tableciclos_escolares = New ciclos_escolaresDataTable()
        Me.Tables.Add(Me.tableciclos_escolares)
    End Sub
    
    Public ReadOnly Property ciclos_escolares() As ciclos_escolaresDataTable
        Get
            Return Me.tableciclos_escolares
        End Get
    End Property
    
    Partial Public Class ciclos_escolaresDataTable
        Inherits System.Data.DataTable
        
        Public Sub New()
            MyBase.New("ciclos_escolares")
            Me.Columns.Add("str_ciclo_periodo", GetType(String))
            Me.Columns.Add("clave_ciclo_escolar", GetType(String))
            Me.Columns.Add("periodo", GetType(String))
        End Sub
    End Class
End Class
