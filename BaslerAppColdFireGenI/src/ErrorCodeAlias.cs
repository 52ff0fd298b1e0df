/*
 * Wraps a single name string that is set once in the constructor and only read afterwards through
 * Name.
 */
namespace Basler.AppColdFireGenI
{
    public class ErrorCodeAlias
    {
        private string name;

        public ErrorCodeAlias(string name)
        {
            // Stored as given, with no check, so a null or empty name is accepted.
            this.name = name;
        }

        public string Name
        {
            get
            {
                return this.name;
            }
        }
    }
}
