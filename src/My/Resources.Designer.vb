Option Strict On
Option Explicit On


Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property
        
        Friend ReadOnly Property add48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add48"), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property folders32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("folders32"), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property help32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("help32"), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property lang32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lang32"), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property license32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("license32"), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property programs32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("programs32"), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property web32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("web32"), System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property web48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("web48"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
