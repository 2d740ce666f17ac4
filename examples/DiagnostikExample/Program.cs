// Example: shows the program's "Diagnostik" form (DiagnostikForm), which nothing in the program opens:
// its five labels grouped by a LabelGroup.
using System.Windows.Forms;

static class Program
{
  static void Main()
  {
    Application.Run(new DiagnostikForm());
  }
}
