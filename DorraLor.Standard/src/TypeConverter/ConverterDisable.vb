' Adds nothing, so it behaves exactly like the base TypeConverter.
Namespace TypeConverter
  Public Class ConverterDisable
    Inherits System.ComponentModel.TypeConverter
  End Class
End Namespace
