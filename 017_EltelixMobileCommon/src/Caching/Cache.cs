using System;
using System.Runtime.Caching;
using System.Runtime.CompilerServices;

namespace Eltelix.Mobile.Common.Caching {
	public class Cache {

		/// <summary>
		/// Shared process-wide store, so keys must be unique across every caller of this class.
		/// </summary>
		private static MemoryCache _cache = MemoryCache.Default;

		//All objects added to cache live in _cache.
		//If they have a DateTime property, they will be removed if they were added before the DateTime.
		//This means we do not have to clear the cache during user actions e.g. answering a survey.
		private class CacheItem {

			private object _value;

			public object Value {
				get {
					return _value;
				}
			}

			private DateTime _dateTime;

			public DateTime DateTime {
				get {
					return _dateTime;
				}
			}

			public CacheItem(object value) {
				// Local time of insertion, compared against the dateTime passed to Get.
				_dateTime = DateTime.Now;
				_value = value;
			}
		}

		private Cache() { }

		//Expires at midnight
		public static void Add(string key, object value) {
			DateTime timestamp = DateTime.Now;
			// Drops the time of day; added at 14:30 on the 5th, the entry expires at 00:00 on the
			// 6th, local time.
			DateTime todayAtMidnight = new DateTime(timestamp.Year, timestamp.Month, timestamp.Day);
			DateTime tomorrowAtMidnight = todayAtMidnight.AddDays(1);
			// MemoryCache.Add keeps an existing entry and returns false, so re-adding a live key
			// neither replaces the value nor resets its expiry.
			_cache.Add(key, new CacheItem(value), tomorrowAtMidnight);
		}

		//Does not expire.
		public static void Add(string key, object value, bool doesNotExpire) {
			if (doesNotExpire) {
				_cache.Add(key, new CacheItem(value), ObjectCache.InfiniteAbsoluteExpiration);
			} else {
				Add(key, value);
			}
		}

		//Expires by limit.
		public static void Add(string key, object value, int seconds) {
			Add(key, value, seconds, false);
		}

		//Expires by limit or slidingly.
		public static void Add(string key, object value, int seconds, bool useSlidingExpiration) {
			if (useSlidingExpiration) {
				CacheItemPolicy cacheItemPolicy = new CacheItemPolicy();
				// Seconds only, so the window is capped at int.MaxValue seconds; each Get pushes
				// expiry out again.
				cacheItemPolicy.SlidingExpiration = new TimeSpan(0, 0, seconds);
				_cache.Add(key, new CacheItem(value), cacheItemPolicy);
			} else {
				_cache.Add(key, new CacheItem(value), DateTime.Now.AddSeconds(seconds));
			}
		}

		//Replaces any entry; expires by limit or slidingly, under the caller's policy (its callbacks kept).
		public static void Set(string key, object value, int seconds, bool useSlidingExpiration, CacheItemPolicy policy) {
			if (useSlidingExpiration) {
				policy.SlidingExpiration = new TimeSpan(0, 0, seconds);
			} else {
				policy.AbsoluteExpiration = DateTime.Now.AddSeconds(seconds);
			}
			_cache.Set(key, new CacheItem(value), policy);
		}

		public static T Remove<T>(string key) {
			CacheItem cacheItem = (CacheItem)_cache.Remove(key);
			if (cacheItem != null) {
				// Throws InvalidCastException if T does not match the stored value's type; a
				// missing key yields default(T), indistinguishable from a stored null.
				return (T)cacheItem.Value;
			} else {
				return default(T);
			}
		}

		public static T Get<T>(string key) {
			CacheItem cacheItem = (CacheItem)_cache.Get(key);
			if (cacheItem != null) {
				return (T)cacheItem.Value;
			} else {
				return default(T);
			}
		}

		//If the object was added before the dateTime, the object will be removed and null returned.
		public static T Get<T>(string key, DateTime dateTime) {
			CacheItem cacheItem = (CacheItem)_cache.Get(key);
			if (cacheItem != null) {
				// Strictly later only: an item stamped exactly at dateTime counts as stale and is
				// evicted, so callers get default(T) and must re-add.
				if (DateTime.Compare(cacheItem.DateTime, dateTime) > 0) {
					return (T)cacheItem.Value;
				} else {
					_cache.Remove(key);
					return default(T);
				}
			} else {
				return default(T);
			}
		}

	}
}
