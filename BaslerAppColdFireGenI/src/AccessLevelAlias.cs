/*
 * Wraps one name string given at construction and returns it unchanged through a read-only
 * property.
 */
using System;

namespace Basler.AppColdFireGenI
{
    public class AccessLevelAlias
    {
        /// <summary>
        /// Assigned only in the constructor; a null argument is stored and returned as null.
        /// </summary>
        String name;

        public AccessLevelAlias( String alias_name)
        {
            name = alias_name;
        }

        public String Name
        {
            get
            {
                return name;
            }
        }
    }
}
