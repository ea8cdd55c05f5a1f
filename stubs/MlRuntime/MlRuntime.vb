' Stand-in for the runtime of the Multi-Language add-in (MlRuntime), which switches the language of
' the forms at run time. Here the language never changes: only the event the dialogs subscribe to.
Namespace MlRuntime
   Public Class MlRuntime
      Public Shared Event LanguageChanged()
   End Class
End Namespace
