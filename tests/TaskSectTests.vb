''' <summary>項目選択 (f_task_sect): OK hands back the chosen item.</summary>
Public Class TaskSectTests

    ''' <summary>OK on a form made without a totals form threw NullReferenceException.</summary>
    <Fact>
    Public Sub Ok_without_a_totals_form_keeps_the_choice()
        NewDataFolder()
        Put(TBL_task, New tbl_allarex_task With {.task_code = "00001", .task_name = "開発", .task_flag = "2", .task_M_flag = "2"})
        Put(TBL_task_m, New tbl_allarex_task_M With {.task_code = "00001", .task_M_code = "00010", .task_M_name = "設計", .task_M_flag = "2"})
        Put(TBL_task_l, New tbl_allarex_task_L With {.task_code = "00001", .task_M_code = "00010", .task_L_code = "00100", .task_L_name = "画面", .task_L_flag = "1"})
        Showing(Of f_task_sect)(Sub(f)
            f.Tree_task.SelectedNode = f.Tree_task.Nodes(0)
            f.Button1.PerformClick()
            Assert.False(f.Visible)
        End Sub)
        Assert.Equal("00001:開発", tree_sect_text)
    End Sub
End Class
