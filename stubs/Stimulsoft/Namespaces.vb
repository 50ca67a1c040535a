' Stands in for the rest of the Stimulsoft namespaces that the program's Imports lines name.
' A namespace exists only through a type in it, so each holds an empty one; the program uses none of them.
Namespace Stimulsoft
    Public NotInheritable Class StiNamespace
    End Class
End Namespace

Namespace Stimulsoft.Base
    Public NotInheritable Class StiNamespace
    End Class
End Namespace

Namespace Stimulsoft.Base.Context
    Public NotInheritable Class StiNamespace
    End Class
End Namespace

Namespace Stimulsoft.Base.Drawing
    Public NotInheritable Class StiNamespace
    End Class
End Namespace

Namespace Stimulsoft.Controls
    Public NotInheritable Class StiNamespace
    End Class
End Namespace

Namespace Stimulsoft.Report.Dialogs
    Public NotInheritable Class StiNamespace
    End Class
End Namespace

Namespace Stimulsoft.Report.Events
    Public NotInheritable Class StiNamespace
    End Class
End Namespace
