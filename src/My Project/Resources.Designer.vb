Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The program's images, each kept as PNG bytes in Resources.resx (Mono reads byte arrays from
    ''' resources without a serializer).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("PrivoVia.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Private Function Imagem(ByVal nome As String) As Global.System.Drawing.Bitmap
            Return New Global.System.Drawing.Bitmap(New Global.System.IO.MemoryStream(CType(ResourceManager.GetObject(nome), Byte())))
        End Function

        Friend ReadOnly Property Calendar_icon() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("Calendar_icon")
            End Get
        End Property

        Friend ReadOnly Property Impressora() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("Impressora")
            End Get
        End Property

        Friend ReadOnly Property MelvoVik() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("MelvoVik")
            End Get
        End Property

        Friend ReadOnly Property Network_2_icon() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("Network_2_icon")
            End Get
        End Property

        Friend ReadOnly Property SU_Logo() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("SU_Logo")
            End Get
        End Property

        Friend ReadOnly Property Text_editor_icon() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("Text_editor_icon")
            End Get
        End Property

        Friend ReadOnly Property Uptight_icon() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("Uptight_icon")
            End Get
        End Property

        Friend ReadOnly Property anouncement() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("anouncement")
            End Get
        End Property

        Friend ReadOnly Property application_form() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("application_form")
            End Get
        End Property

        Friend ReadOnly Property arrow_refresh() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("arrow_refresh")
            End Get
        End Property

        Friend ReadOnly Property arrow_undo() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("arrow_undo")
            End Get
        End Property

        Friend ReadOnly Property award_star_bronze_1() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("award_star_bronze_1")
            End Get
        End Property

        Friend ReadOnly Property bar_code_icon() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("bar_code_icon")
            End Get
        End Property

        Friend ReadOnly Property book_open() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("book_open")
            End Get
        End Property

        Friend ReadOnly Property calculator_edit() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("calculator_edit")
            End Get
        End Property

        Friend ReadOnly Property calculator_icon() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("calculator_icon")
            End Get
        End Property

        Friend ReadOnly Property chart_bar() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("chart_bar")
            End Get
        End Property

        Friend ReadOnly Property clock() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("clock")
            End Get
        End Property

        Friend ReadOnly Property compress() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("compress")
            End Get
        End Property

        Friend ReadOnly Property computer() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("computer")
            End Get
        End Property

        Friend ReadOnly Property connect() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("connect")
            End Get
        End Property

        Friend ReadOnly Property cross() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("cross")
            End Get
        End Property

        Friend ReadOnly Property database_gear() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("database_gear")
            End Get
        End Property

        Friend ReadOnly Property disk_multiple() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("disk_multiple")
            End Get
        End Property

        Friend ReadOnly Property door_out() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("door_out")
            End Get
        End Property

        Friend ReadOnly Property group() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("group")
            End Get
        End Property

        Friend ReadOnly Property group_key() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("group_key")
            End Get
        End Property

        Friend ReadOnly Property k3494797() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("k3494797")
            End Get
        End Property

        Friend ReadOnly Property key() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("key")
            End Get
        End Property

        Friend ReadOnly Property logo() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("logo")
            End Get
        End Property

        Friend ReadOnly Property map_magnify() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("map_magnify")
            End Get
        End Property

        Friend ReadOnly Property money_add() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("money_add")
            End Get
        End Property

        Friend ReadOnly Property money_delete() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("money_delete")
            End Get
        End Property

        Friend ReadOnly Property monitor_lightning1() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("monitor_lightning1")
            End Get
        End Property

        Friend ReadOnly Property nfe() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("nfe")
            End Get
        End Property

        Friend ReadOnly Property notes_icon() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("notes_icon")
            End Get
        End Property

        Friend ReadOnly Property page() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("page")
            End Get
        End Property

        Friend ReadOnly Property page_edit() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("page_edit")
            End Get
        End Property

        Friend ReadOnly Property page_word() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("page_word")
            End Get
        End Property

        Friend ReadOnly Property peter_icon() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("peter_icon")
            End Get
        End Property

        Friend ReadOnly Property pie_chart_icon() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("pie_chart_icon")
            End Get
        End Property

        Friend ReadOnly Property rain_icon() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("rain_icon")
            End Get
        End Property

        Friend ReadOnly Property report_edit() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("report_edit")
            End Get
        End Property

        Friend ReadOnly Property table_lightning() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("table_lightning")
            End Get
        End Property

        Friend ReadOnly Property tick() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("tick")
            End Get
        End Property

        Friend ReadOnly Property user() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("user")
            End Get
        End Property

        Friend ReadOnly Property user_gray() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("user_gray")
            End Get
        End Property

        Friend ReadOnly Property wand() As Global.System.Drawing.Bitmap
            Get
                Return Imagem("wand")
            End Get
        End Property

    End Module
End Namespace
