using System.Web.Http.Routing;
using System.Collections.Generic;
using System.Linq;

namespace Eltelix.WebServices.ServiceComponents.DTO
{
    /// <summary>
    /// Extension class for creating hypermedias
    /// </summary>
    public static class WapiItemExtensions
    {
        /// <summary>
        /// Extension method for creating hypermedias in DTO's. This method must first ensure that
        /// the DTO is castable to IWapiCollection.
        /// </summary>
        /// <typeparam name="T">IWapiItem collection type</typeparam>
        public static void CreateHypermedias<T>(this IWapiItem dto, UrlHelper urlHelper, IWapiItem topObject)
            where T : IWapiItem
        {
            // A null topObject makes this item the top of the hierarchy, so every child's links
            // are built against it.
            if (topObject == null) topObject = dto;

            // Items that are not collections of T get no links here; the call is a no-op for them.
            if (dto as IWapiCollection<T> != null)
            {
                foreach (T item in (dto as IWapiCollection<T>).Items)
                {
                    item.CreateHypermedia(urlHelper, ref topObject);
                }
            }

            return;
        }

        /// <summary>
        /// Creates the hypermedias of a DTO's items when the DTO is an IWapiCollection of any item
        /// type; for other DTOs it does nothing.
        /// </summary>
        public static void CreateHypermedias(this IWapiItem dto, UrlHelper urlHelper, IWapiItem topObject)
        {
            if (topObject == null) topObject = dto;

            var collectionType = dto.GetType().GetInterfaces()
                .FirstOrDefault(i => i.IsGenericType && i.GetGenericTypeDefinition() == typeof(IWapiCollection<>));
            if (collectionType == null) return;

            var items = collectionType.GetProperty("Items").GetValue(dto) as System.Collections.IEnumerable;
            if (items == null) return;

            foreach (IWapiItem item in items)
            {
                item.CreateHypermedia(urlHelper, ref topObject);
            }
        }

        public static void AddHyperlink(this IWapiItem dto, string rel, string href)
        {
            if (dto.Links == null) dto.Links = new List<WapiLink>();

            // At most one link per rel is kept; a second call with the same rel is ignored, even
            // if the href differs.
            if (dto.Links.Count(l => l.Rel == rel) == 0)
            {
                dto.Links.Add(new WapiLink { Href = href, Rel = rel });
            }

        }

        /// <summary>
        /// A null list is allowed and simply produces no links.
        /// </summary>
        public static void CreateHypermediasChildList<T>(this UrlHelper urlHelper, IEnumerable<T> childList, IWapiItem topObject)
            where T : IWapiItem
        {
            if (childList == null)
            {
                return;
            }

            foreach (T item in childList)
            {
                item.CreateHypermedia(urlHelper, ref topObject);
            }
        }
   }
}
