/*
 * PeopleByTypeSample builds a fixed example people-by-type response from the PersonSample people.
 * It can be used for documentation or testing.
 */
using System.Collections.Generic;
using Eltelix.WebServices.ServiceComponents.DTO;
using Newtonsoft.Json;

namespace Eltelix.WebServices.EE.DTO
{
    public class PeopleByTypeSample
    {
        /// <summary>
        /// Each read of this property builds a new object graph, so callers may change the result
        /// without affecting later reads.
        /// </summary>
        public static PeopleByTypeList PeopleByTypeList
        {
            get
            {
                // The PersonSample properties are also expression-bodied, so these are new
                // instances each time.
                var f = new List<Faculty>
                {
                    PersonSample.Faculty1,
                    PersonSample.Faculty2
                };
                var s = new List<Student>
                {
                    PersonSample.Student1,
                    PersonSample.Student2,
                    PersonSample.Student3
                };

                // A single PeopleByType entry holds every sample person. The lists are attached to
                // Items[0] after construction.
                var c = (new PeopleByTypeList
                {
                    Items = new List<PeopleByType> { new PeopleByType() }
                });
                c.Items[0].Faculty = f;
                c.Items[0].Students = s;
                return c;
            }
        }
    }
}
