Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Public Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("CaldaRio.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public ReadOnly Property Abrir_Imagem_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Abrir_Imagem_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Alterar_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Alterar_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Atualizar_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Atualizar_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Baixo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Baixo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Barcode_512() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Barcode_512", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property BarcodeGIF() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BarcodeGIF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property BombaP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BombaP", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Calculadora_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Calculadora_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Calculadora_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Calculadora_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Cancelar_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Cancelar_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Cartao_Branco_50() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Cartao_Branco_50", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CartaoWhite_64() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CartaoWhite_64", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CompumateBranco() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CompumateBranco", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Configurar_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Configurar_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Desmarcar_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Desmarcar_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Desmarcar_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Desmarcar_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property DranolixBranco() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DranolixBranco", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Email_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Email_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Email_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Email_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Excluir_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Excluir_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Excluir_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Excluir_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Fechar_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fechar_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Fone_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Fone_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FrutasWhite_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FrutasWhite_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Gif_Seta_Direita() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Gif_Seta_Direita", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Gif_Seta_Esquerda() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Gif_Seta_Esquerda", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property impressora01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("impressora01", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property impressora02() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("impressora02", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Imprimir_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Imprimir_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Imprimir_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Imprimir_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Itens_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Itens_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Localizar_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Localizar_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Logo_Pix_150() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Pix_150", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property MaquinaCartao_Inserindo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MaquinaCartao_Inserindo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property MaquinaCartao_Retirando() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MaquinaCartao_Retirando", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property MaquinaCartao_Senha() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MaquinaCartao_Senha", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Marcar_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Marcar_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Marcar_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Marcar_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property nk57_monospace_cd_bd() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("nk57_monospace_cd_bd", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Public ReadOnly Property nk57_monospace_cd_bk() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("nk57_monospace_cd_bk", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Public ReadOnly Property nk57_monospace_cd_eb() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("nk57_monospace_cd_eb", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Public ReadOnly Property nk57_monospace_cd_lt() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("nk57_monospace_cd_lt", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Public ReadOnly Property nk57_monospace_cd_rg() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("nk57_monospace_cd_rg", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Public ReadOnly Property nk57_monospace_cd_sb() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("nk57_monospace_cd_sb", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Public ReadOnly Property Novo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Novo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property OffLine() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OffLine", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property OK_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OK_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property OnLine() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OnLine", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Parcela_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Parcela_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Pesquisar_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pesquisar_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Pesquisar_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Pesquisar_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Salvar_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Salvar_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property table_excel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("table_excel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property table_excel_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("table_excel_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Transferir_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Transferir_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Visualizar_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Visualizar_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Visualizar_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Visualizar_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
