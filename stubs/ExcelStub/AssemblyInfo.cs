[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("ExcelHost")]
