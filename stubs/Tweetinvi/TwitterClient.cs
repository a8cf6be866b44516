// Stand-in for the Tweetinvi social-network client, which is not served. A social network is not rebuilt:
// the calls complete at once, nothing leaves this machine, and every published tweet is kept in
// TwitterClient.Published (text and attached media), in order.
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;
using Tweetinvi.Client;
using Tweetinvi.Models;
using Tweetinvi.Parameters;

namespace Tweetinvi.Models
{
    public interface IMedia
    {
        long Id { get; }
        byte[] Data { get; }
    }

    public interface ITweet
    {
        string Text { get; }
        IList<IMedia> Media { get; }
    }
}

namespace Tweetinvi.Parameters
{
    public class PublishTweetParameters
    {
        public PublishTweetParameters(string text) { Text = text; }
        public string Text { get; set; }
        public List<IMedia> Medias { get; } = new List<IMedia>();
    }
}

namespace Tweetinvi.Client
{
    internal class Media : IMedia
    {
        public long Id { get; set; }
        public byte[] Data { get; set; }
    }

    internal class Tweet : ITweet
    {
        public string Text { get; set; }
        public IList<IMedia> Media { get; set; }
    }

    public class UploadClient
    {
        private static long _lastId;

        public Task<IMedia> UploadBinaryAsync(byte[] binary) =>
            Task.FromResult<IMedia>(new Media { Id = Interlocked.Increment(ref _lastId), Data = binary });
    }

    public class TweetsClient
    {
        public Task<ITweet> PublishTweetAsync(string text) => PublishTweetAsync(new PublishTweetParameters(text));

        public Task<ITweet> PublishTweetAsync(PublishTweetParameters parameters)
        {
            var tweet = new Tweet { Text = parameters.Text, Media = new List<IMedia>(parameters.Medias).AsReadOnly() };
            lock (TwitterClient.Published) TwitterClient.Published.Add(tweet);
            return Task.FromResult<ITweet>(tweet);
        }
    }
}

namespace Tweetinvi
{
    public class TwitterClient
    {
        /// <summary>Every tweet published through any client, in order.</summary>
        public static List<ITweet> Published { get; } = new List<ITweet>();

        public TwitterClient(string consumerKey, string consumerSecret, string accessToken, string accessSecret) { }

        public UploadClient Upload { get; } = new UploadClient();
        public TweetsClient Tweets { get; } = new TweetsClient();
    }
}
