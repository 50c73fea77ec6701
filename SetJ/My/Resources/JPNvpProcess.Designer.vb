Option Strict On
Option Explicit On

Namespace My.Resources
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class JPNvpProcess
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SetJ.JPNvpProcess", GetType(JPNvpProcess).Assembly)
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
        
        '''<summary>
        '''  Looks up a localized string similar to AccuVector.
        '''</summary>
        Friend Shared ReadOnly Property AccuVector() As String
            Get
                Return ResourceManager.GetString("AccuVector", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Back spin:.
        '''</summary>
        Friend Shared ReadOnly Property Back_spin() As String
            Get
                Return ResourceManager.GetString("Back_spin", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Bottom.
        '''</summary>
        Friend Shared ReadOnly Property Bottom() As String
            Get
                Return ResourceManager.GetString("Bottom", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Brightness.
        '''</summary>
        Friend Shared ReadOnly Property Brightness() As String
            Get
                Return ResourceManager.GetString("Brightness", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Cal OK.
        '''</summary>
        Friend Shared ReadOnly Property Cal_OK() As String
            Get
                Return ResourceManager.GetString("Cal_OK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &amp;Calibrate Lens.
        '''</summary>
        Friend Shared ReadOnly Property Calibrate_Lens() As String
            Get
                Return ResourceManager.GetString("Calibrate_Lens", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Clear Count.
        '''</summary>
        Friend Shared ReadOnly Property Clear_Count() As String
            Get
                Return ResourceManager.GetString("Clear_Count", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Composite.
        '''</summary>
        Friend Shared ReadOnly Property Composite() As String
            Get
                Return ResourceManager.GetString("Composite", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Connected.
        '''</summary>
        Friend Shared ReadOnly Property Connected() As String
            Get
                Return ResourceManager.GetString("Connected", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Default.
        '''</summary>
        Friend Shared ReadOnly Property DefaultSensitivity() As String
            Get
                Return ResourceManager.GetString("DefaultSensitivity", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Delay.
        '''</summary>
        Friend Shared ReadOnly Property Delay() As String
            Get
                Return ResourceManager.GetString("Delay", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Edges.
        '''</summary>
        Friend Shared ReadOnly Property Edges() As String
            Get
                Return ResourceManager.GetString("Edges", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to E&amp;xit.
        '''</summary>
        Friend Shared ReadOnly Property Exit_Application() As String
            Get
                Return ResourceManager.GetString("Exit_Application", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Fast.
        '''</summary>
        Friend Shared ReadOnly Property Fast() As String
            Get
                Return ResourceManager.GetString("Fast", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &amp;Focus.
        '''</summary>
        Friend Shared ReadOnly Property Focus() As String
            Get
                Return ResourceManager.GetString("Focus", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Frames:.
        '''</summary>
        Friend Shared ReadOnly Property Frames() As String
            Get
                Return ResourceManager.GetString("Frames", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Gain.
        '''</summary>
        Friend Shared ReadOnly Property Gain() As String
            Get
                Return ResourceManager.GetString("Gain", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &amp;Hi Contrast.
        '''</summary>
        Friend Shared ReadOnly Property Hi_Contrast() As String
            Get
                Return ResourceManager.GetString("Hi_Contrast", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to High.
        '''</summary>
        Friend Shared ReadOnly Property High() As String
            Get
                Return ResourceManager.GetString("High", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Launch angle:.
        '''</summary>
        Friend Shared ReadOnly Property Launch_angle() As String
            Get
                Return ResourceManager.GetString("Launch_angle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Level.
        '''</summary>
        Friend Shared ReadOnly Property Level() As String
            Get
                Return ResourceManager.GetString("Level", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Load Image.
        '''</summary>
        Friend Shared ReadOnly Property Load_Image() As String
            Get
                Return ResourceManager.GetString("Load_Image", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Low.
        '''</summary>
        Friend Shared ReadOnly Property Low() As String
            Get
                Return ResourceManager.GetString("Low", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Marks.
        '''</summary>
        Friend Shared ReadOnly Property Marks() As String
            Get
                Return ResourceManager.GetString("Marks", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Medium.
        '''</summary>
        Friend Shared ReadOnly Property Medium() As String
            Get
                Return ResourceManager.GetString("Medium", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Mono.
        '''</summary>
        Friend Shared ReadOnly Property Mono() As String
            Get
                Return ResourceManager.GetString("Mono", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Options.
        '''</summary>
        Friend Shared ReadOnly Property Options() As String
            Get
                Return ResourceManager.GetString("Options", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Plane.
        '''</summary>
        Friend Shared ReadOnly Property Plane() As String
            Get
                Return ResourceManager.GetString("Plane", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Processing:.
        '''</summary>
        Friend Shared ReadOnly Property Processing() As String
            Get
                Return ResourceManager.GetString("Processing", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Rate:.
        '''</summary>
        Friend Shared ReadOnly Property Rate() As String
            Get
                Return ResourceManager.GetString("Rate", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Save Image.
        '''</summary>
        Friend Shared ReadOnly Property Save_Image() As String
            Get
                Return ResourceManager.GetString("Save_Image", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Score:.
        '''</summary>
        Friend Shared ReadOnly Property Score() As String
            Get
                Return ResourceManager.GetString("Score", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Sensitivity.
        '''</summary>
        Friend Shared ReadOnly Property Sensitivity() As String
            Get
                Return ResourceManager.GetString("Sensitivity", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Shot Data.
        '''</summary>
        Friend Shared ReadOnly Property Shot_Data() As String
            Get
                Return ResourceManager.GetString("Shot_Data", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Side angle:.
        '''</summary>
        Friend Shared ReadOnly Property Side_angle() As String
            Get
                Return ResourceManager.GetString("Side_angle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Side spin:.
        '''</summary>
        Friend Shared ReadOnly Property Side_spin() As String
            Get
                Return ResourceManager.GetString("Side_spin", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Slow.
        '''</summary>
        Friend Shared ReadOnly Property Slow() As String
            Get
                Return ResourceManager.GetString("Slow", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Speed (fps):.
        '''</summary>
        Friend Shared ReadOnly Property Speedfps() As String
            Get
                Return ResourceManager.GetString("Speedfps", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Speed (MPH):.
        '''</summary>
        Friend Shared ReadOnly Property SpeedMPH() As String
            Get
                Return ResourceManager.GetString("SpeedMPH", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Top.
        '''</summary>
        Friend Shared ReadOnly Property Top() As String
            Get
                Return ResourceManager.GetString("Top", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Trigger Settings.
        '''</summary>
        Friend Shared ReadOnly Property Trigger_Settings() As String
            Get
                Return ResourceManager.GetString("Trigger_Settings", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
