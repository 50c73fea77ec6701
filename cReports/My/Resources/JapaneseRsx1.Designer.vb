Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class JapaneseRsx1
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New()
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("cReports.JapaneseRsx1", GetType(JapaneseRsx1).Assembly)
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
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property BallSpeed() As String
            Get
                Return ResourceManager.GetString("BallSpeed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Carry() As String
            Get
                Return ResourceManager.GetString("Carry", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property degree() As String
            Get
                Return ResourceManager.GetString("degree", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property downrange() As String
            Get
                Return ResourceManager.GetString("downrange", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FPS() As String
            Get
                Return ResourceManager.GetString("FPS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property KPH() As String
            Get
                Return ResourceManager.GetString("KPH", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Launch() As String
            Get
                Return ResourceManager.GetString("Launch", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property lCustName1() As String
            Get
                Return ResourceManager.GetString("lCustName1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property lCustName2() As String
            Get
                Return ResourceManager.GetString("lCustName2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property left() As String
            Get
                Return ResourceManager.GetString("left", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LeftHanded() As String
            Get
                Return ResourceManager.GetString("LeftHanded", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property lItem1() As String
            Get
                Return ResourceManager.GetString("lItem1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property lItem2() As String
            Get
                Return ResourceManager.GetString("lItem2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property lPracticeInfo() As String
            Get
                Return ResourceManager.GetString("lPracticeInfo", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property lskill1() As String
            Get
                Return ResourceManager.GetString("lskill1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property lSkill2() As String
            Get
                Return ResourceManager.GetString("lSkill2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MPH() As String
            Get
                Return ResourceManager.GetString("MPH", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MPS() As String
            Get
                Return ResourceManager.GetString("MPS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property OffLine() As String
            Get
                Return ResourceManager.GetString("OffLine", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Push_Pull() As String
            Get
                Return ResourceManager.GetString("Push/Pull", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property right() As String
            Get
                Return ResourceManager.GetString("right", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RightHanded() As String
            Get
                Return ResourceManager.GetString("RightHanded", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Roll() As String
            Get
                Return ResourceManager.GetString("Roll", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Score() As String
            Get
                Return ResourceManager.GetString("Score", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SideAngle() As String
            Get
                Return ResourceManager.GetString("SideAngle", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SideSpin() As String
            Get
                Return ResourceManager.GetString("SideSpin", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Speed() As String
            Get
                Return ResourceManager.GetString("Speed", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Spin() As String
            Get
                Return ResourceManager.GetString("Spin", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Student() As String
            Get
                Return ResourceManager.GetString("Student", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Total() As String
            Get
                Return ResourceManager.GetString("Total", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property yards() As String
            Get
                Return ResourceManager.GetString("yards", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
